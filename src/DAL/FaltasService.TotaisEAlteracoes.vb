' Counts and totals absences from the absence records (LinhaMatriculaFaltum) and their per-slot
' rows (TempoTipoFaltum), finds the date on which an enrolment reaches an absence limit, lists
' absence days, and deletes or retypes absence slots. The counting queries join each absence to
' its slots and then up through enrolment line, shift offer and curricular offer to the class, so
' each result row stands for one slot. Some queries use SubSonic's fluent builder; others extend
' or write SQL text that SQL.Q runs with named parameters. Deletions and type changes call
' GravaRegistoApagouFaltaAluno first, which copies each slot into ApagouFaltaAluno before the slot
' row is deleted.
Imports SubSonic
Imports SubSonic.Sugar

Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Namespace DAL
    Partial Public Class FaltasService

        ''' <summary>
        ''' Returns the slot count and the hours those slots cover, for one absence type, class and
        ''' date range. An absence with two slots of that type counts as two.
        ''' </summary>
        Public Function DaTotalFaltasTurmaPeloIDTipoFalta(ByVal IDTurma As Integer, ByVal IDTipoFalta As Integer, ByVal DataInicio As DateTime, ByVal DataFim As DateTime) As Tuple(Of Integer, Double)
            'Nº de aulas e soma das horas das faltas dadas a uma turma (outros módulos) com um determinado tipo de falta.

            Dim SQLString As String = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
                                                TempoTipoFaltum.Columns.HoraInicio,
                                                TempoTipoFaltum.Columns.HoraTermo).From(LinhaMatriculaFaltum.Schema).
                               InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                               InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                               InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                               InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).BuildSqlStatement()

            ' The builder output has no WHERE, so filters are appended as text, with the class and
            ' type left as @ parameters for SQL.Q.
            SQLString += "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " = @IDTurma) And (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " = @IDTipoFalta) "
            ' SQLIsBetween builds the date condition from the two DateTime values. They go into
            ' the text as it returns them, not as parameters.
            SQLString += " AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio, DataFim) & " ) "

            Dim DT As DataTable

            ' Runs on the GalmelioWeb connection. Parameter names must match the @ placeholders
            ' above.
            DT = SQL.Q(BdItem.GalmelioWeb, SQLString, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDTipoFalta", IDTipoFalta))

            Dim NumFaltas As Integer = 0
            ' Summed as a TimeSpan so minutes carry into hours before conversion.
            Dim HorasFaltas As TimeSpan = New TimeSpan()

            For Each DR As DataRow In DT.Rows
                NumFaltas += 1

                ' A missing or null start or end time becomes "00:00" before the difference is
                ' taken.
                HorasFaltas += UtilService.CalculaDiferencaEntreHoras(DR.Try(TempoTipoFaltum.Columns.HoraInicio, "00:00"), DR.Try(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
            Next

            ' Rounds the total to two decimals. For example, slots of 50 and 45 minutes give 95
            ' minutes, which is 1.5833 hours, returned as 1.58.
            Return Tuple.Create(NumFaltas, Math.Round(HorasFaltas.TotalHours, 2))
        End Function

        ''' <summary>
        ''' Counts slot rows of one absence type for one class, limited to the discipline reached
        ''' through curricular distribution and matrix. It has no date filter.
        ''' </summary>
        Public Function DaTotalFaltasDisciplinaTurmaPeloIDTipoFalta(ByVal IDDisciplina As Integer, ByVal IDTurma As Integer, ByVal IDTipoFalta As Integer) As Integer
            Dim DS As DataSet = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta).From(LinhaMatriculaFaltum.Schema).
                  InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                  InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                  InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                  InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                  InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                  InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                  Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).
                  And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).
                  And(TempoTipoFaltum.Columns.Fk_TipoFalta).IsEqualTo(IDTipoFalta).
                  ExecuteDataSet()

            ' Each slot row is one result row, so this is a count of slots, not of distinct
            ' absences.
            Return DS.Tables(0).Rows.Count
        End Function

        ''' <summary>
        ''' Returns the DataFalta text of the row at which the running count reaches the limit, or
        ''' "" if it never does.
        ''' </summary>
        Public Function DaDiaAtingiuLimiteFaltas(ByVal IDMatricula As Integer, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal MaximoFaltas As Integer, ByVal ValorFormulaParaMinutosTempoLectivo As Double) As String
            Dim dt As DataTable = New DataTable()
            Dim lstDatasFaltass As New List(Of DateTime)
            Dim StrDataFalta As String = ""

            Dim SQLString As String = DB.Select(LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.Columns.Pk_TempoTipoFalta).From(LinhaMatriculaFaltum.Schema).
                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).BuildSqlStatement()

            ' The type filter is a fixed list in the SQL text. Only the enrolment id is a
            ' parameter.
            SQLString += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND " &
                                    "(" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4)) AND "
            ' Uses .Date on both bounds, so the time of day in the arguments does not matter.
            SQLString += "(" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "

            ' Grouping by date and slot key gives one row per (date, slot) pair. The loop below
            ' therefore counts slots, even though its variables talk of days.
            SQLString += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & TempoTipoFaltum.Columns.Pk_TempoTipoFalta & " "
            SQLString += "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

            ' Uses the SubSonic provider's default connection string, not BdItem.GalmelioWeb as
            ' the other text queries do.
            dt = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLString, SQL.Parameter("IDMatricula", IDMatricula))
            Dim NumDiasFalta As Integer = 0
            ' Converts the limit to a row threshold. For example, MaximoFaltas 10 and
            ' ValorFormulaParaMinutosTempoLectivo 3 give Ceiling(3.33) = 4, so the 4th row's date
            ' is returned. A zero divisor yields Infinity or NaN, and CInt then throws
            ' OverflowException.
            Dim MaximoDiasFalta As Integer = CInt(Math.Ceiling(MaximoFaltas / ValorFormulaParaMinutosTempoLectivo))

            For Each DR As DataRow In dt.Rows
                NumDiasFalta += 1
                ' A threshold of 0 or 1 stops at the first row.
                If NumDiasFalta >= MaximoDiasFalta Then
                    StrDataFalta = CStr(DR("DataFalta"))
                    Exit For
                End If
            Next

            Return StrDataFalta
        End Function

        ''' <summary>
        ''' Counts one student's slots of one absence type across every class id returned by
        ''' DaLista3TurmasCurso for this class and school.
        ''' </summary>
        Public Function DaTotalFaltasCursoPeloAlunoIDTipoFalta(ByVal IDEscola As Integer, ByVal IDTurma As Integer, ByVal IDTipoFalta As Integer, ByVal IDAluno As Integer) As Integer
            Dim TurmaSV As New TurmaService
            Dim LTurmas As List(Of Integer) = TurmaSV.DaLista3TurmasCurso(IDTurma, IDEscola)

            Dim DS As DataSet = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta).From(LinhaMatriculaFaltum.Schema).
                InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                Where(OfertaCurricular.Columns.Fk_Turma).In(CType(LTurmas, IEnumerable)).
                And(TempoTipoFaltum.Columns.Fk_TipoFalta).IsEqualTo(IDTipoFalta).
                And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno).
                ExecuteDataSet()

            Return DS.Tables(0).Rows.Count
        End Function

        ''' <summary>
        ''' Returns, per student (Fk_Aluno), either a slot count or the hours covered by the slots,
        ''' for the given absence types.
        ''' </summary>
        Public Function GetTotalFaltasAlunos(IDTurma As Integer, LFKTipoFaltas As List(Of Integer), FaltasPorAnoLectivo As Boolean, SumariosPorHoraInicioFim As Boolean) As Dictionary(Of Integer, Double)
            Dim Resultado As New Dictionary(Of Integer, Double)
            ' COUNT(DISTINCT slot key) counts each slot once. Minutes come from DATEDIFF. Any time
            ' that is not exactly 5 characters after trimming becomes '00:00'. For example,
            ' '08:30' to '09:20' gives 50, while a start of '8:30' is treated as '00:00' and gives
            ' 560.
            Dim SQL_TotalFaltas = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & ", COUNT(DISTINCT " & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & ") AS TotalFaltas, " &
                                  "SUM(DATEDIFF(MI, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraInicio & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraInicio & " end, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraTermo & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraTermo & " end)) AS TotalFaltasMinutos "
            SQL_TotalFaltas += "FROM " & Tables.OfertaCurricular & " INNER JOIN "
            SQL_TotalFaltas += Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.OfertaTurno & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            ' Nested join syntax: Matricula is joined to LinhaMatricula first, and the ON that
            ' ties LinhaMatricula to OfertaTurno follows after it.
            SQL_TotalFaltas += Tables.LinhaMatricula & " INNER JOIN "
            SQL_TotalFaltas += Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " ON "
            SQL_TotalFaltas += OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.LinhaMatriculaFaltum & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.TempoTipoFaltum & " ON " & LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " "
            ' BuildIN turns the type list into the parenthesised IN list.
            SQL_TotalFaltas += "WHERE (" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKTipoFaltas, "") & ") "

            Dim DT As New DataTable
            Dim objTurma As Turma

            ' True limits the totals to this one class. False widens them to every class that
            ' shares this class's NumeroOfertaCurso.
            If FaltasPorAnoLectivo Then
                SQL_TotalFaltas += "AND (" & Turma.Pk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL_TotalFaltas += "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & " "
                DT = SQL.Q(BdItem.GalmelioWeb, SQL_TotalFaltas, SQL.Parameter("IDTurma", IDTurma))
            Else
                ' Loads the class only to read NumeroOfertaCurso. That value is written into the
                ' SQL text, so the query needs no parameters.
                objTurma = New Turma(IDTurma)

                SQL_TotalFaltas += "AND (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = " & CStr(objTurma.NumeroOfertaCurso) & ") "
                SQL_TotalFaltas += "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & " "
                DT = SQL.Q(BdItem.GalmelioWeb, SQL_TotalFaltas, SQL.EmptyParam)
            End If

            ' GROUP BY gives one row per student, so each key is written once. Students with no
            ' matching slots do not appear.
            For Each DR As DataRow In DT.Rows
                If SumariosPorHoraInicioFim Then
                    ' "/" is floating division in VB. For example, 95 minutes gives 1.5833 hours,
                    ' unrounded, unlike the first method.
                    Resultado(DR.Try("Fk_Aluno", 0)) = DR.Try("TotalFaltasMinutos", 0) / 60
                Else
                    Resultado(DR.Try("Fk_Aluno", 0)) = CDbl(DR.Try("TotalFaltas", 0))
                End If
            Next

            Return Resultado
        End Function

        ''' <summary>
        ''' Deletes the absence PKLinhaMatriculaFalta with its slots (M_TempoTipoFalta), each first
        ''' recorded as deleted by the program Origem.
        ''' </summary>
        Public Sub ApagaFaltaAluno(ByVal PKLinhaMatriculaFalta As Integer, ByVal NomeUtilizador As String, ByVal Origem As String, ByVal UtilizadorLOG As String, ByVal EnderecoIP As String)
            ' Each slot is logged while it still exists, because GravaRegistoApagouFaltaAluno
            ' reloads it and its absence by key to copy their fields.
            For Each t As DataRow In DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta).From(TempoTipoFaltum.Schema).Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(PKLinhaMatriculaFalta).ExecuteDataSet().Tables(0).Rows
                GravaRegistoApagouFaltaAluno(PKLinhaMatriculaFalta, CInt(t(0)), NomeUtilizador, Origem, UtilizadorLOG, EnderecoIP)
                TempoTipoFaltum.Delete(CInt(t(0)))
            Next
            ' The absence is deleted only after all its slots, which reference it through
            ' Fk_LinhaMatriculaFalta.
            LinhaMatriculaFaltum.Delete(PKLinhaMatriculaFalta)
        End Sub

        ''' <summary>The days, in order, on which the enrolment has absences between DataInicio and DataFim.</summary>
        Public Function DaListaDiasFaltasAluno(ByVal IDMatricula As Integer, ByVal DataInicio As Date, ByVal DataFim As Date) As List(Of Date)
            Return DB.Select(LinhaMatriculaFaltum.Columns.DataFalta).From(LinhaMatriculaFaltum.Schema).
                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).
                And(LinhaMatriculaFaltum.Columns.DataFalta).IsGreaterThanOrEqualTo(DataInicio.Date).
                And(LinhaMatriculaFaltum.Columns.DataFalta).IsLessThan(DataFim.Date.AddDays(1)).
                ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CDate(r(0)).Date).Distinct().OrderBy(Function(d) d).ToList()
        End Function

        ''' <summary>
        ''' Keeps in D_ApagouFaltaAluno a copy of the absence slot PKTempoTipoFalta of the absence
        ''' IDLinhaFalta that is about to be deleted, with the program (TipoPrograma) that deletes it.
        ''' </summary>
        Public Sub GravaRegistoApagouFaltaAluno(ByVal IDLinhaFalta As Integer, ByVal PKTempoTipoFalta As Integer, ByVal NomeUtilizador As String, ByVal TipoPrograma As String, ByVal UtilizadorLOG As String, ByVal EnderecoIP As String)
            ' Both records are loaded by key to read the values copied into the log row.
            Dim falta As New LinhaMatriculaFaltum(IDLinhaFalta)
            Dim tempo As New TempoTipoFaltum(PKTempoTipoFalta)
            Dim reg As New ApagouFaltaAluno() With {.Fk_LinhaMatriculaFalta = IDLinhaFalta, .Fk_TempoTipoFalta = PKTempoTipoFalta, .Fk_TipoFalta = tempo.Fk_TipoFalta, .Tempo = tempo.Tempo,
                                                   .Fk_LinhaMatricula = falta.Fk_LinhaMatricula, .DataFalta = falta.DataFalta, .TipoPrograma = TipoPrograma,
                                                   .Fk_MotivoJustificacaoFalta = tempo.Fk_MotivoJustificacaoFalta, .Fk_ProfessorSumario = tempo.Fk_ProfessorSumario, .HoraInicio = tempo.HoraInicio, .HoraTermo = tempo.HoraTermo}
            ' The log row is saved under UtilizadorLOG. NomeUtilizador and EnderecoIP are not
            ' stored here.
            reg.Save(UtilizadorLOG)
        End Sub

        ''' <summary>
        ''' Sets the types of absence of slot Tempo of the absence IDLinhaFalta to ListaTipoFaltas: the
        ''' types not in the list are recorded as deleted and deleted, the missing ones are added with
        ''' the slot's times and summary.
        ''' </summary>
        Public Sub ActualizaFaltaAluno(ByVal IDLinhaFalta As Integer, ByVal Tempo As Integer, ByVal HoraInicio As String, ByVal HoraTermo As String, ByVal ListaTipoFaltas As List(Of Integer), ByVal NomeUtilizador As String, ByVal UtilizadorLOG As String, ByVal FKSumario As Integer, ByVal EnderecoIP As String)
            ' Only slots with this Tempo are loaded, so other slots of the same absence are left
            ' as they are.
            Dim existentes = DB.Select().From(TempoTipoFaltum.Schema).Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(IDLinhaFalta).
                And(TempoTipoFaltum.Columns.Tempo).IsEqualTo(Tempo).ExecuteAsCollection(Of TempoTipoFaltumCollection)()
            ' Example: existing types {1, 2} and a list {2, 5, 5}. Type 1 is logged and deleted, 5
            ' is added once, and 2 is kept with its current times. An empty list deletes every
            ' slot of this Tempo.
            For Each t As TempoTipoFaltum In existentes.Where(Function(x) Not ListaTipoFaltas.Contains(x.Fk_TipoFalta)).ToList()
                GravaRegistoApagouFaltaAluno(IDLinhaFalta, t.Pk_TempoTipoFalta, NomeUtilizador, "ActualizaFaltaAluno", UtilizadorLOG, EnderecoIP)
                TempoTipoFaltum.Delete(t.Pk_TempoTipoFalta)
            Next
            ' existentes still holds the deleted slots. Their types are not in the list, so they
            ' do not affect which types are added. Distinct keeps a repeated type from being
            ' inserted twice.
            For Each tipo In ListaTipoFaltas.Distinct().Where(Function(x) Not existentes.Any(Function(t) t.Fk_TipoFalta = x))
                Call New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = IDLinhaFalta, .Fk_TipoFalta = tipo, .Tempo = Tempo, .HoraInicio = HoraInicio, .HoraTermo = HoraTermo, .Fk_ProfessorSumario = FKSumario}.Save(UtilizadorLOG)
            Next
        End Sub


    End Class
End Namespace
