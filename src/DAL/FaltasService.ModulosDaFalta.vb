' Returns the curricular module IDs behind a student's absences in one discipline and training
' component over a date range, one entry per absence that is kept. Groups whose AnoLectivo is 2022
' or later go straight to FaltasServiceNew's V2 method. Earlier years run two SQL queries in
' sequence. The first matches lesson summaries by the enrolment's shift. The second matches
' summaries with no shift, Fk_OfertaTurno = 0, that belong to IDTurma. Each query is a UNION of
' two halves, both filtered the same way, and rows from both queries are filtered by the same loop
' and appended to one list.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.GeneratedCode
Imports SubSonic
Imports GalmelioMais.Core.DataSources

Namespace DAL
    Partial Public Class FaltasService

        ''' <summary>
        ''' Obter a lista dos Módulos que prevê uma falta de um Aluno em Dada Disciplina
        ''' </summary>
        Public Function DaListaModulosFaltasAlunoDisciplina(ByVal IDTurma As Integer, ByVal IDMatricula As Integer, ByVal IDDisciplina As Integer,
                                                       ByVal DataInicio As Date, ByVal DataFim As Date, ByVal LTipoFaltas As List(Of Integer), ByVal IDComponenteFormacao As Integer, ByVal TempoLetivo As Integer, ByVal HoraInicio As String, ByVal HoraTermo As String) As List(Of Integer)

            Dim t As New Turma(IDTurma)
            ' A Turma is loaded only to read AnoLectivo, which decides which path runs; the legacy
            ' SQL below uses IDTurma directly.
            If t.AnoLectivo >= 2022 Then

                Dim serv As New BriteRix.FaltasServiceNew
                ' TempoLetivo is not among the arguments passed here, so on this path only
                ' HoraInicio and HoraTermo can narrow the absences by time.
                Return serv.DaListaModulosFaltasAlunoDisciplina_V2(IDTurma, IDMatricula, IDDisciplina, DataInicio, DataFim, LTipoFaltas, IDComponenteFormacao, HoraInicio, HoraTermo)

            Else
                Dim DT As DataTable = New DataTable

                ' Both query passes append to this list, so shift-bound rows come first, followed
                ' by rows from summaries without a shift.
                Dim LModulosFaltas As New List(Of Integer)
                Dim SQL As String = ""

                ' Starting the IN list with 0 keeps the SQL valid when LTipoFaltas is empty. For
                ' example, {3, 5} gives "(0, 3, 5)" and an empty list gives "(0)". The values are
                ' concatenated into the text rather than bound as parameters.
                Dim StringDaListaTipoFaltas As String = "(0"
                For i As Integer = 0 To LTipoFaltas.Count - 1
                    StringDaListaTipoFaltas += ", " & LTipoFaltas.Item(i)
                Next
                StringDaListaTipoFaltas += ")"

                ' The builder gives only the SELECT/FROM and the first chain of joins, from
                ' absence to matrix. The joins that need compound ON conditions are appended by
                ' hand, so the statement must be built before any of the concatenation below.
                SQL = DB.Select(DistribuicaoModulo.Columns.Fk_ModuloCurricular, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName,
                                TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName, ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName).
                                From(LinhaMatriculaFaltum.Schema).
                                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                                InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                                InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).
                                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                                BuildSqlStatement()

                ' @IDDisciplina and @IDComponenteFormacao are used in both halves of the UNION,
                ' and so are the time parameters added further down. This works because the whole
                ' UNION runs as one command with one parameter set.
                Dim Parametros As New List(Of SqlClient.SqlParameter)
                Parametros.Add(Parameter("IDDisciplina", IDDisciplina))
                Parametros.Add(Parameter("IDComponenteFormacao", IDComponenteFormacao))


                SQL += "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
                ' In this first half the summary must match the student's module distribution,
                ' shift, date, discipline and group. The shift match is what separates this query
                ' from the second pass.
                SQL += "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.OfertaTurno & "." & OfertaTurno.Columns.Pk_OfertaTurno & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
                SQL += "AND " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " "
                SQL += "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
                ' This half links the absence to the summary by lesson period, Tempo, through the
                ' year-period table rather than by clock times. The second half of the UNION
                ' covers the clock-time match.
                SQL += "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & " "
                ' The four filters here are repeated verbatim in the second half. The UNION only
                ' stays consistent if both halves are changed together.
                SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
                SQL += "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & StringDaListaTipoFaltas & ") "

                ' Clock times take precedence. TempoLetivo is used only when HoraInicio or
                ' HoraTermo is empty, and when neither applies no time filter is added at all.
                If (HoraInicio <> "") AndAlso (HoraTermo <> "") Then
                    SQL += "AND (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " = @HoraInicio) AND (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " = @HoraTermo) "
                    Parametros.Add(Parameter("HoraInicio", HoraInicio))
                    Parametros.Add(Parameter("HoraTermo", HoraTermo))
                ElseIf (TempoLetivo <> 0) Then
                    SQL += "AND (" & TempoTipoFaltum.TempoColumn.QualifiedName & " = @TempoLetivo) "
                    Parametros.Add(Parameter("TempoLetivo", TempoLetivo))
                End If
                ' The GROUP BY includes DataFalta and Tempo, which are not selected. Each half can
                ' therefore return identical selected rows for different dates or periods, until
                ' the UNION collapses them.
                SQL += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ", " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " & ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName & " "
                ' UNION removes duplicate rows across both halves. A summary matched both by
                ' period and by clock time therefore yields one row per module, summary and
                ' joint-lesson value, not two.
                SQL += "UNION "

                ' The second half selects the same four columns in the same order, which UNION
                ' requires.
                SQL += "SELECT M_DistribuicaoModulo.FK_ModuloCurricular, P_ProfessorSumario.PK_ProfessorSumario, M_TempoTipoFalta.FK_ProfessorSumario, P_ProfessorSumario.SumarioAulasConjuntas "
                SQL += "FROM M_LinhaMatriculaFalta INNER JOIN "
                SQL += "M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
                SQL += "M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta INNER JOIN "
                SQL += "D_TipoFalta ON M_TempoTipoFalta.Fk_TipoFalta = D_TipoFalta.PK_TipoFalta INNER JOIN "
                SQL += "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
                SQL += "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
                SQL += "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
                SQL += "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "

                SQL += "M_LinhaMatriculaModulo ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaModulo.FK_LinhaMatricula INNER JOIN "
                SQL += "P_ProfessorSumario ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = P_ProfessorSumario.FK_DistribuicaoModulo AND M_OfertaTurno.PK_OfertaTurno = P_ProfessorSumario.FK_OfertaTurno AND "
                SQL += "M_LinhaMatriculaFalta.DataFalta = P_ProfessorSumario.DataSumario AND C_MatrizCurricular.FK_Disciplina = P_ProfessorSumario.FK_Disciplina AND M_OfertaCurricular.FK_Turma = P_ProfessorSumario.FK_Turma AND "
                ' Here the absence's HoraInicio/HoraTermo must equal the summary's
                ' HoraInicio/HoraFim. This replaces the period join of the first half, so
                ' summaries recorded only by clock time are still found.
                SQL += "M_TempoTipoFalta.HoraInicio = P_ProfessorSumario.HoraInicio AND M_TempoTipoFalta.HoraTermo = P_ProfessorSumario.HoraFim INNER JOIN "
                SQL += "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo AND M_OfertaCurricular.PK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular "
                SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
                SQL += "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & StringDaListaTipoFaltas & ") "

                ' Only the SQL text is repeated here. The parameters were already added once in
                ' the first half, and adding them again would declare the same names twice.
                If (HoraInicio <> "") AndAlso (HoraTermo <> "") Then
                    SQL += "AND (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " = @HoraInicio) AND (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " = @HoraTermo) "
                ElseIf (TempoLetivo <> 0) Then
                    SQL += "AND (" & TempoTipoFaltum.TempoColumn.QualifiedName & " = @TempoLetivo) "
                End If
                SQL += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ", " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " & ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName & " "

                ' @IDMatricula is passed here rather than in Parametros and is used by both halves of the
                ' UNION.
                DT = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, Parameter("IDMatricula", IDMatricula), Parametros.ToArray())

                ' Keys are the summary PK and the joint-lesson text joined with "###". They stop a
                ' joint-lesson summary from being counted more than once within a pass.
                Dim ProcessadosAulasConjuntas As New List(Of String)
                For Each Linha As DataRow In DT.Rows
                    Dim PKProfessorSumario As Integer = Linha.Try("PK_ProfessorSumario", 0)
                    Dim FKProfessorSumarioOriginal As Integer = Linha.Try("FK_ProfessorSumario", 0)
                    ' A row is kept as-is when the absence has no summary of its own (FK ≤ 0) or
                    ' points to this same summary. For example, FK=10 with PK=10 is kept, and so
                    ' is FK=0.
                    If (FKProfessorSumarioOriginal > 0) AndAlso (FKProfessorSumarioOriginal <> PKProfessorSumario) Then
                        ' When the absence points to a different summary, the row counts only if
                        ' this summary carries a joint-lesson value, and only the first time. With
                        ' PK=10 and value "A", the first row adds "10###A" and is kept, and later
                        ' rows with that key are skipped.
                        If (Linha.Try(Of String)("SumarioAulasConjuntas", "") <> "") Then
                            Dim PK As String = PKProfessorSumario & "###" & Linha.Try(Of String)("SumarioAulasConjuntas", "")
                            If (ProcessadosAulasConjuntas.Contains(PK)) Then
                                Continue For
                            Else
                                ProcessadosAulasConjuntas.Add(PK)
                            End If
                        Else
                            ' Absences tied to another summary where this one has no joint-lesson
                            ' value are dropped, since they would belong to that other lesson.
                            Continue For
                        End If
                    End If

                    ' No Distinct is applied, so the same module ID can appear several times, once
                    ' for each kept row.
                    LModulosFaltas.Add(Linha("Fk_ModuloCurricular"))
                Next

                '#####################
                '  Reset Query Build
                '#####################
                SQL = DB.Select(DistribuicaoModulo.Columns.Fk_ModuloCurricular, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName,
                                TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName, ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName).
                                From(LinhaMatriculaFaltum.Schema).
                                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                                InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                                InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).
                                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                                BuildSqlStatement()

                ' Clearing the list avoids declaring the time parameters twice when they are added
                ' again below. @IDMatricula is still passed separately to the second call.
                Parametros.Clear()
                Parametros.Add(Parameter("IDDisciplina", IDDisciplina))
                Parametros.Add(Parameter("IDComponenteFormacao", IDComponenteFormacao))


                SQL += "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
                ' Unlike the first pass, this join does not require the summary's shift to equal
                ' the enrolment's. The WHERE clause below instead restricts to summaries with no
                ' shift.
                SQL += "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
                SQL += "AND " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " "
                SQL += "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
                ' The key here is referenced without table qualification, while the first pass
                ' uses the qualified name.
                SQL += "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo & " "

                ' Fk_OfertaTurno = 0 selects summaries given to the whole group rather than a
                ' shift, and IDTurma is written into the text as a number. Rows from the first
                ' pass have a real shift, so both passes cannot return the same summary unless
                ' shift keys of 0 exist.
                SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " = 0) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " = " & IDTurma & ") "
                SQL += "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & StringDaListaTipoFaltas & ") "

                ' The precedence is the same as in the first pass, clock times first, then
                ' TempoLetivo, then no time filter.
                If (HoraInicio <> "") AndAlso (HoraTermo <> "") Then
                    SQL += "AND (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " = @HoraInicio) AND (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " = @HoraTermo) "
                    Parametros.Add(Parameter("HoraInicio", HoraInicio))
                    Parametros.Add(Parameter("HoraTermo", HoraTermo))
                ElseIf (TempoLetivo <> 0) Then
                    SQL += "AND (" & TempoTipoFaltum.TempoColumn.QualifiedName & " = @TempoLetivo) "
                    Parametros.Add(Parameter("TempoLetivo", TempoLetivo))
                End If

                ' This is the same grouping as in the first pass, so the UNION below again
                ' collapses rows that differ only in date or period.
                SQL += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ",  " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " & ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName & " "
                ' As before, UNION removes duplicate rows between the period-matched half and the
                ' clock-time-matched half.
                SQL += "UNION "

                SQL += "SELECT M_DistribuicaoModulo.FK_ModuloCurricular, P_ProfessorSumario.PK_ProfessorSumario, M_TempoTipoFalta.FK_ProfessorSumario, P_ProfessorSumario.SumarioAulasConjuntas "
                SQL += "FROM M_LinhaMatriculaFalta INNER JOIN "
                SQL += "M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
                SQL += "M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta INNER JOIN "
                SQL += "D_TipoFalta ON M_TempoTipoFalta.Fk_TipoFalta = D_TipoFalta.PK_TipoFalta INNER JOIN "
                SQL += "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
                SQL += "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
                SQL += "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
                SQL += "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "

                SQL += "M_LinhaMatriculaModulo ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaModulo.FK_LinhaMatricula INNER JOIN "
                ' The shift condition is left out of this clock-time join as well. It matches the
                ' period half above, and both are limited to shiftless summaries by the WHERE
                ' clause.
                SQL += "P_ProfessorSumario ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = P_ProfessorSumario.FK_DistribuicaoModulo AND M_LinhaMatriculaFalta.DataFalta = P_ProfessorSumario.DataSumario AND "
                SQL += "C_MatrizCurricular.FK_Disciplina = P_ProfessorSumario.FK_Disciplina AND M_OfertaCurricular.FK_Turma = P_ProfessorSumario.FK_Turma AND M_TempoTipoFalta.HoraInicio = P_ProfessorSumario.HoraInicio AND "
                SQL += "M_TempoTipoFalta.HoraTermo = P_ProfessorSumario.HoraFim INNER JOIN "
                SQL += "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo AND M_OfertaCurricular.PK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular "
                ' This repeats the first half's filters exactly, including the shiftless and
                ' IDTurma conditions, so that both halves of this UNION select the same set of
                ' summaries.
                SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " = 0) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " = " & IDTurma & ") "
                SQL += "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & StringDaListaTipoFaltas & ") "

                If (HoraInicio <> "") AndAlso (HoraTermo <> "") Then
                    SQL += "AND (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " = @HoraInicio) AND (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " = @HoraTermo) "
                ElseIf (TempoLetivo <> 0) Then
                    SQL += "AND (" & TempoTipoFaltum.TempoColumn.QualifiedName & " = @TempoLetivo) "
                End If
                SQL += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ",  " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " & ProfessorSumario.SumarioAulasConjuntasColumn.QualifiedName & " "

                ' The same @IDMatricula is bound again here, together with the rebuilt parameter
                ' list for this second statement.
                DT = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, Parameter("IDMatricula", IDMatricula), Parametros.ToArray())

                ' Clearing here means a joint-lesson key kept in the first pass can be kept again
                ' in this pass; duplicates are blocked only within a single pass.
                ProcessadosAulasConjuntas.Clear()
                For Each Linha As DataRow In DT.Rows
                    Dim PKProfessorSumario As Integer = Linha.Try("PK_ProfessorSumario", 0)
                    Dim FKProfessorSumarioOriginal As Integer = Linha.Try("FK_ProfessorSumario", 0)
                    ' The keep-or-skip rule is the same as in the first loop: the absence has no
                    ' summary or this summary, or else a joint-lesson summary counted once per
                    ' key.
                    If (FKProfessorSumarioOriginal > 0) AndAlso (FKProfessorSumarioOriginal <> PKProfessorSumario) Then
                        If (Linha.Try(Of String)("SumarioAulasConjuntas", "") <> "") Then
                            Dim PK As String = PKProfessorSumario & "###" & Linha.Try(Of String)("SumarioAulasConjuntas", "")
                            If (ProcessadosAulasConjuntas.Contains(PK)) Then
                                Continue For
                            Else
                                ProcessadosAulasConjuntas.Add(PK)
                            End If
                        Else
                            Continue For
                        End If
                    End If
                    ' These module IDs are appended after those of the first pass, again with
                    ' repeats possible.
                    LModulosFaltas.Add(Linha("Fk_ModuloCurricular"))
                Next

                ' The list can be empty when no absence matches. It is never Nothing on this path.
                Return LModulosFaltas
            End If


        End Function
    End Class
End Namespace
