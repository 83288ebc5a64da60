Imports SubSonic
Imports SubSonic.Sugar

Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Namespace DAL
    Partial Public Class FaltasService

        ''' <summary>
        ''' Returns the number of absence slots and their total hours for the class within the date
        ''' range.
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

            ' The clause is appended straight after the built statement and relies on it not
            ' having a WHERE yet.
            SQLString += "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " = @IDTurma) And (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " = @IDTipoFalta) "
            SQLString += " AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio, DataFim) & " ) "

            Dim DT As DataTable

            DT = SQL.Q(BdItem.GalmelioWeb, SQLString, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDTipoFalta", IDTipoFalta))

            Dim NumFaltas As Integer = 0
            Dim HorasFaltas As TimeSpan = New TimeSpan()

            For Each DR As DataRow In DT.Rows
                ' Each row is one TempoTipoFaltum entry, so the total counts time slots, not days.
                NumFaltas += 1

                ' A missing start or end time is read as "00:00".
                HorasFaltas += UtilService.CalculaDiferencaEntreHoras(DR.Try(TempoTipoFaltum.Columns.HoraInicio, "00:00"), DR.Try(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
            Next

            ' Hours are rounded to two decimals, so 1 h 20 min gives 1.33.
            Return Tuple.Create(NumFaltas, Math.Round(HorasFaltas.TotalHours, 2))
        End Function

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

            ' The count is the number of TempoTipoFaltum rows matching class, subject and absence
            ' type, with no date limit.
            Return DS.Tables(0).Rows.Count
        End Function

        Public Function DaDiaAtingiuLimiteFaltas(ByVal IDMatricula As Integer, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal MaximoFaltas As Integer, ByVal ValorFormulaParaMinutosTempoLectivo As Double) As String
            Dim dt As DataTable = New DataTable()
            Dim lstDatasFaltass As New List(Of DateTime)
            Dim StrDataFalta As String = ""

            Dim SQLString As String = DB.Select(LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.Columns.Pk_TempoTipoFalta).From(LinhaMatriculaFaltum.Schema).
                InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
                InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
                InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).BuildSqlStatement()

            SQLString += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND " &
                                    "(" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4)) AND "
            ' .Date drops the time part, so the whole of both end days is included.
            SQLString += "(" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "

            ' Grouping by date and time-slot key gives one row per absence slot, not per day. The
            ' ORDER BY date lets the loop below stop at the earliest date that reaches the limit.
            SQLString += "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & TempoTipoFaltum.Columns.Pk_TempoTipoFalta & " "
            SQLString += "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

            dt = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLString, SQL.Parameter("IDMatricula", IDMatricula))
            Dim NumDiasFalta As Integer = 0
            ' The limit is converted into slots and rounded up. For example, MaximoFaltas 10 and
            ' factor 1.5 give 6.67, which becomes 7, so the date of the 7th slot is returned. With
            ' MaximoFaltas 0 the first row's date is returned.
            Dim MaximoDiasFalta As Integer = CInt(Math.Ceiling(MaximoFaltas / ValorFormulaParaMinutosTempoLectivo))

            For Each DR As DataRow In dt.Rows
                NumDiasFalta += 1
                If NumDiasFalta >= MaximoDiasFalta Then
                    StrDataFalta = CStr(DR("DataFalta"))
                    Exit For
                End If
            Next

            ' An empty string means the limit was not reached within the period.
            Return StrDataFalta
        End Function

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

            ' Counts this student's slots of the given type across all classes returned for the
            ' course.
            Return DS.Tables(0).Rows.Count
        End Function

        ''' <summary>
        ''' Returns hours or number of absence slots per student, depending on
        ''' SumariosPorHoraInicioFim.
        ''' </summary>
        Public Function GetTotalFaltasAlunos(IDTurma As Integer, LFKTipoFaltas As List(Of Integer), FaltasPorAnoLectivo As Boolean, SumariosPorHoraInicioFim As Boolean) As Dictionary(Of Integer, Double)
            Dim Resultado As New Dictionary(Of Integer, Double)
            ' Each time value whose trimmed length is not 5 (an "HH:MM" string) is replaced by
            ' '00:00' before DATEDIFF counts minutes. COUNT(DISTINCT) keeps rows repeated by the
            ' joins from adding to the count.
            Dim SQL_TotalFaltas = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & ", COUNT(DISTINCT " & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & ") AS TotalFaltas, " &
                                  "SUM(DATEDIFF(MI, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraInicio & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraInicio & " end, case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraTermo & "))) <> 5) then '00:00' else " & TempoTipoFaltum.Columns.HoraTermo & " end)) AS TotalFaltasMinutos "
            SQL_TotalFaltas += "FROM " & Tables.OfertaCurricular & " INNER JOIN "
            SQL_TotalFaltas += Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.OfertaTurno & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            ' The Matricula join is nested inside the LinhaMatricula join, so its ON clause must
            ' come before the ON clause that links LinhaMatricula to OfertaTurno.
            SQL_TotalFaltas += Tables.LinhaMatricula & " INNER JOIN "
            SQL_TotalFaltas += Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " ON "
            SQL_TotalFaltas += OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.LinhaMatriculaFaltum & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
            SQL_TotalFaltas += Tables.TempoTipoFaltum & " ON " & LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " "
            SQL_TotalFaltas += "WHERE (" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKTipoFaltas, "") & ") "

            Dim DT As New DataTable
            Dim objTurma As Turma

            ' By school year only this class counts. Otherwise every class sharing this class's
            ' NumeroOfertaCurso is included.
            If FaltasPorAnoLectivo Then
                SQL_TotalFaltas += "AND (" & Turma.Pk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL_TotalFaltas += "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & " "
                DT = SQL.Q(BdItem.GalmelioWeb, SQL_TotalFaltas, SQL.Parameter("IDTurma", IDTurma))
            Else
                objTurma = New Turma(IDTurma)

                SQL_TotalFaltas += "AND (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = " & CStr(objTurma.NumeroOfertaCurso) & ") "
                SQL_TotalFaltas += "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & " "
                DT = SQL.Q(BdItem.GalmelioWeb, SQL_TotalFaltas, SQL.EmptyParam)
            End If

            For Each DR As DataRow In DT.Rows
                If SumariosPorHoraInicioFim Then
                    ' Minutes become hours, so 135 minutes gives 2.25. A row without Fk_Aluno is
                    ' stored under key 0, and any later such row overwrites it.
                    Resultado(DR.Try("Fk_Aluno", 0)) = DR.Try("TotalFaltasMinutos", 0) / 60
                Else
                    Resultado(DR.Try("Fk_Aluno", 0)) = CDbl(DR.Try("TotalFaltas", 0))
                End If
            Next

            Return Resultado
        End Function

    End Class
End Namespace
