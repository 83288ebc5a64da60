' Answers questions about absences recovered through corrective measures and recovery tests, using
' recovery rows that link an absence time (TempoTipoFalta) to a measure, a test or both. One
' private routine tags lesson-summary items with their shift number, but only when the curricular
' offer has several shifts. Two lookups test whether given absence times already have recovery
' rows. Another routine collects measure and test keys whose recovery rows all carry
' Fk_LinhaMatriculaFalta = -1. A private routine totals the recoverable absences and their hours
' for one absence type. Every method works straight against the database and shares no state
' beyond the lists the caller passes in.
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic
Imports InovarDal
Imports GalmelioMais.Core
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports InovarServices

Namespace DAL

    Partial Public Class EstatutoAlunoService

        ''' <summary>
        ''' Fills _Turno in place, and only for items whose summary belongs to a curricular offer
        ''' with more than one OfertaTurno row. For example, summary 10 sits in shift number 2 of
        ''' offer 5: if offer 5 has three shifts, the item gets _Turno = 2, and if it has one shift,
        ''' the item is left as it was. It runs two queries in total, however many items there are,
        ''' and then matches rows in memory.
        ''' </summary>
        Private Sub CheckTurnosSumariosRecupera(L As List(Of DTOMedidasCorretRecupSumariosFaltas))
            ' Returning early on an empty list keeps BuildIN from producing an empty IN clause.
            If L.Count = 0 Then
                Exit Sub
            End If
            ' Distinct keys keep the IN list short when several items point at the same summary.
            Dim LFKSumario As List(Of Integer) = L.Select(Function(x) x.FK_Sumario).Distinct().ToList()
            If LFKSumario.Count = 0 Then
                Exit Sub
            End If
            ' Maps each summary key to its shift number and offer key. DT is kept, because the
            ' loop below looks items up in it rather than querying again.
            Dim SQL As String = "SELECT " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & OfertaTurno.NumeroColumn.QualifiedName & ", " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
            SQL &= Tables.OfertaTurno & " ON " & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " "
            SQL &= "WHERE (" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKSumario, "") & ")"
            Dim DT As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
            ' These offers are the only ones that need a shift count.
            Dim LIDsOfertas As List(Of Integer) = DT.Distinct("Fk_OfertaCurricular").ToList()
            If LIDsOfertas.Count = 0 Then
                Exit Sub
            End If
            ' The HAVING clause with COUNT > 1 keeps only the offers, among those found above,
            ' that own more than one OfertaTurno row.
            SQL = "SELECT " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.OfertaTurno & " "
            SQL &= "GROUP BY " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " "
            SQL &= "HAVING (" & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " IN " & UtilService.BuildIN(LIDsOfertas, "") & ") AND (COUNT(" & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & ") > 1) "
            Dim DT2 As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
            Dim LIDsOfertasMultiTurnos As List(Of Integer) = DT2.Distinct("Fk_OfertaCurricular").ToList()
            ' With no multi-shift offer there is nothing to tag, so the loop is skipped.
            If LIDsOfertasMultiTurnos.Count = 0 Then
                Exit Sub
            End If
            For Each Item As DTOMedidasCorretRecupSumariosFaltas In L
                ' The filter is a DataTable expression built by concatenation. Summary keys are
                ' integers, so it reads like "Pk_ProfessorSumario = 10".
                Dim DRs = DT.Select("Pk_ProfessorSumario = " & Item.FK_Sumario & "")
                If Not DRs Is Nothing AndAlso DRs.Count > 0 Then
                    ' The join is on the summary's primary key, so the first row is the only row
                    ' for that summary.
                    Dim FKOferta As Integer = DRs(0).Try("Fk_OfertaCurricular", 0)
                    If LIDsOfertasMultiTurnos.Contains(FKOferta) Then
                        Item._Turno = DRs(0).Try("Numero", 0)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the distinct subset of the given absence-time keys that have at least one
        ''' recovery row. An empty input returns a new empty list without touching the database.
        ''' </summary>
        Public Function GetFaltasJaRecuperadas(LFKTempoTipoFalta As List(Of Integer)) As List(Of Integer)
            If LFKTempoTipoFalta.Count = 0 Then
                Return New List(Of Integer)
            End If
            Dim DS As DataSet = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_TempoTipoFalta).From(EstatutoAlunoSumarioRecupera.Schema).
                Where(EstatutoAlunoSumarioRecupera.Columns.Fk_TempoTipoFalta).In(LFKTempoTipoFalta).ExecuteDataSet()
            ' Distinct collapses absence times that are linked to several recovery rows.
            Return DS.Tables(0).Distinct("Fk_TempoTipoFalta").ToList()
        End Function

        ''' <summary>
        ''' True when any recovery row exists for an absence time with this enrolment absence line
        ''' and this tempo. It joins through TempoTipoFalta, because recovery rows reference only
        ''' the absence-time key.
        ''' </summary>
        Public Function CheckFaltaJaRecuperada(FKLinhaMatriculaFalta As Integer, Tempo As Integer) As Boolean
            Dim DS As DataSet = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_TempoTipoFalta).From(EstatutoAlunoSumarioRecupera.Schema).
                InnerJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn).
                Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(FKLinhaMatriculaFalta).
                And(TempoTipoFaltum.Columns.Tempo).IsEqualTo(Tempo).ExecuteDataSet()
            Return DS.Tables(0).Rows.Count > 0
        End Function

        ''' <summary>
        ''' Widens one enrolment into the key list from getPKsMatricula3Anos, then delegates. Like
        ''' the overload, it appends to the caller's lists and never clears them.
        ''' </summary>
        Public Sub GetMedidasProvasNaoContaJAsterisco(LPKSMedidaNaoContam As List(Of Integer), LPKSProvaNaoContam As List(Of Integer), IdMatricula As Integer)
            Dim LIDsMatric As List(Of Integer) = New MatriculaService().getPKsMatricula3Anos(IdMatricula)
            GetMedidasProvasNaoContaJAsterisco(LPKSMedidaNaoContam, LPKSProvaNaoContam, LIDsMatric)
        End Sub

        ''' <summary>
        ''' Each half of the UNION picks recovery rows for the given enrolments that have
        ''' Fk_LinhaMatriculaFalta = -1 and whose measure (first half) or test (second half) has no
        ''' row with a positive value there. For example, measure 7 with rows at -1 and 12 is left
        ''' out, while measure 8 with only -1 rows is returned.
        ''' </summary>
        Public Sub GetMedidasProvasNaoContaJAsterisco(LPKSMedidaNaoContam As List(Of Integer), LPKSProvaNaoContam As List(Of Integer), LIdsMatric As List(Of Integer))
            Dim SQL As String
            SQL = "SELECT DISTINCT " & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & ", " & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
            SQL &= Tables.EstatutoAlunoMedidasCorrectiva & " ON "
            SQL &= EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " = " & EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName & " "
            SQL &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " = - 1) AND (" & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LIdsMatric, "") & ") "
            ' The NOT IN subquery repeats the same join and enrolment filter, so only rows from
            ' these enrolments can disqualify a measure.
            SQL &= "and (" & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " not in (SELECT distinct " & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
            SQL &= Tables.EstatutoAlunoMedidasCorrectiva & " ON "
            SQL &= EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " = " & EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName & " "
            SQL &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " > 0) AND (" & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LIdsMatric, "") & "))) "
            ' UNION also removes pairs that both halves return.
            SQL &= "UNION "
            SQL &= "SELECT DISTINCT " & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & ", " & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
            SQL &= Tables.EstatutoAlunoProvasRecuperacao & " ON "
            SQL &= EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName & " "
            SQL &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " = - 1) AND (" & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LIdsMatric, "") & ") "
            SQL &= "and (" & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " not in (SELECT distinct " & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
            SQL &= Tables.EstatutoAlunoProvasRecuperacao & " ON "
            SQL &= EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName & " "
            SQL &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " > 0) AND (" & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LIdsMatric, "") & "))) "

            ' Runs on the BdItem.SMO connection, whereas the shift lookup above uses the
            ' SubSonicProvider connection string.
            Dim DT As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.SMO, SQL, GalmelioMais.Core.SQL.EmptyParam)
            ' Both columns are read from every row, whichever half produced it. A row from the
            ' measure half with a non-zero Fk_MedidaRecuperacao therefore also adds a test key.
            ' Duplicate keys can build up across calls, because the lists are only appended to.
            For Each R As DataRow In DT.Rows
                Dim PKEstMedida As Integer = R.Try("Fk_MediaCorretiva", 0)
                Dim PKEstProva As Integer = R.Try("Fk_MedidaRecuperacao", 0)
                ' A zero, whether stored or the Try fallback, is never added.
                If PKEstMedida <> 0 Then
                    LPKSMedidaNaoContam.Add(PKEstMedida)
                End If
                If PKEstProva <> 0 Then
                    LPKSProvaNaoContam.Add(PKEstProva)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the recoverable absence count from measures and from tests, each reduced by its
        ''' count of -1 recovery rows and kept at zero or more, plus the summed duration of the
        ''' linked absence times. For Justificada, the keys in the two ignore lists take no part at
        ''' all. A null list means nothing is ignored.
        ''' </summary>
        Private Function DaTotalFaltasRecupera_Common_SemJAsterisco(ByVal tipoFalta As TipoFaltaEnum,
                                                                    ByVal IDsMatriculas As List(Of Integer),
                                                                    ByVal IDMatriz As Integer,
                                                                    ByVal LPKSMedidaIgnoraFaltasFJAsterisco As List(Of Integer),
                                                                    ByVal LPKSProvasIgnoraFaltasFJAsterisco As List(Of Integer)) As Tuple(Of Integer, TimeSpan)

            Dim ColumnNameMedidas, ColumnNameProvas As String
            Dim tipoFal As Integer
            ' tipoFal is the code compared with TempoTipoFaltum.Fk_TipoFalta in the hours query.
            ' Any absence type other than these two yields (0, zero TimeSpan) with no queries.
            Select Case tipoFalta
                Case TipoFaltaEnum.Injustificada
                    tipoFal = 1
                    ColumnNameMedidas = EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera
                    ColumnNameProvas = EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera
                Case TipoFaltaEnum.Justificada
                    tipoFal = 4
                    ColumnNameMedidas = EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera
                    ColumnNameProvas = EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera
                Case Else
                    Return Tuple.Create(0, New TimeSpan)
            End Select

            Dim totalAulas, totalProvas As Integer
            totalAulas = 0
            totalProvas = 0
            Dim totalHorasMedida As New TimeSpan
            Dim DS As DataSet
            Dim DSProvas As DataSet

            Dim Q As SqlQuery
            ' Only measures with a positive count in the chosen column are read. An IDMatriz of
            ' zero or below means no matrix filter.
            Q = DB.Select(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas, ColumnNameMedidas).From(EstatutoAlunoMedidasCorrectiva.Schema).
                Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).In(IDsMatriculas).
                And(ColumnNameMedidas).IsGreaterThan(0)
            If IDMatriz > 0 Then
                Q.And(EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            End If
            DS = Q.ExecuteDataSet()
            For Each R As DataRow In DS.Tables(0).Rows
                ' The empty Then branch is how ignored measures are skipped for justified
                ' absences.
                If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    Not LPKSMedidaIgnoraFaltasFJAsterisco Is Nothing AndAlso LPKSMedidaIgnoraFaltasFJAsterisco.Contains(R.Try(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas, 0)) Then
                ElseIf Not R(ColumnNameMedidas) Is DBNull.Value Then
                    totalAulas += R.Try(ColumnNameMedidas, 0)
                End If
            Next

            ' Counts the recovery rows with Fk_LinhaMatriculaFalta = -1 for these measures, to
            ' subtract from totalAulas. This count has no "> 0" filter on the recover column, so
            ' it can exceed the sum.
            Q = DB.Select("COUNT(" & EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera & ") AS TotalAst ").From(EstatutoAlunoMedidasCorrectiva.Schema).
                InnerJoin(EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn, EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn).
                Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).In(IDsMatriculas).
                And(EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(-1)
            If IDMatriz > 0 Then
                Q.And(EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            End If
            ' Ignored measures are also left out of the subtraction, so they neither add nor
            ' remove anything. Testing Count > 0 avoids an empty NOT IN.
            If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    Not LPKSMedidaIgnoraFaltasFJAsterisco Is Nothing AndAlso LPKSMedidaIgnoraFaltasFJAsterisco.Count > 0 Then
                Q.And(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva).NotIn(LPKSMedidaIgnoraFaltasFJAsterisco)
            End If
            Dim DS_Asteriscos = Q.ExecuteDataSet()
            If DS_Asteriscos.Tables(0).Rows.Count > 0 Then
                totalAulas -= DS_Asteriscos.Tables(0).Rows(0).Try("TotalAst", 0)
            End If
            ' Clamps the result, for example a sum of 5 minus 7 such rows gives -2 and becomes 0.
            If totalAulas < 0 Then
                totalAulas = 0
            End If


            ' Same summing for recovery tests, with the same matrix rule.
            Q = DB.Select(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao, ColumnNameProvas).From(EstatutoAlunoProvasRecuperacao.Schema).
                Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).In(IDsMatriculas).
                And(ColumnNameProvas).IsGreaterThan(0)
            If IDMatriz > 0 Then
                Q.And(EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            End If
            DSProvas = Q.ExecuteDataSet()
            For Each R As DataRow In DSProvas.Tables(0).Rows
                ' The empty Then branch skips ignored tests for justified absences.
                If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    Not LPKSProvasIgnoraFaltasFJAsterisco Is Nothing AndAlso LPKSProvasIgnoraFaltasFJAsterisco.Contains(R.Try(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao, 0)) Then
                ElseIf Not R(ColumnNameProvas) Is DBNull.Value Then
                    totalProvas += R.Try(ColumnNameProvas, 0)
                End If
            Next

            ' Counts the -1 recovery rows joined to these tests through Fk_MedidaRecuperacao.
            Q = DB.Select("COUNT(" & EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera & ") AS TotalAst ").From(EstatutoAlunoProvasRecuperacao.Schema).
                InnerJoin(EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn, EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn).
                Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).In(IDsMatriculas).
                And(EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(-1)
            If IDMatriz > 0 Then
                Q.And(EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            End If
            If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    Not LPKSProvasIgnoraFaltasFJAsterisco Is Nothing AndAlso LPKSProvasIgnoraFaltasFJAsterisco.Count > 0 Then
                ' Filtering on the test's primary key is the same as filtering on
                ' Fk_MedidaRecuperacao, because of the join.
                Q.And(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao).NotIn(LPKSProvasIgnoraFaltasFJAsterisco)
            End If
            DS_Asteriscos = Q.ExecuteDataSet()
            If DS_Asteriscos.Tables(0).Rows.Count > 0 Then
                totalProvas -= DS_Asteriscos.Tables(0).Rows(0).Try("TotalAst", 0)
            End If
            ' Clamps the test total on its own, so a negative value here cannot cancel the measure
            ' total.
            If totalProvas < 0 Then
                totalProvas = 0
            End If


            ' The key sets come from the rows summed above, so measures or tests with a zero count
            ' in the column contribute no hours.
            Dim LPKsMedidas As List(Of Integer) = DS.Tables(0).Distinct(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas)
            Dim LPKsProvas As List(Of Integer) = DSProvas.Tables(0).Distinct(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao)
            If tipoFalta = TipoFaltaEnum.Justificada Then
                If Not LPKSMedidaIgnoraFaltasFJAsterisco Is Nothing Then
                    LPKsMedidas.RemoveAll(Function(x) LPKSMedidaIgnoraFaltasFJAsterisco.Contains(x))
                End If
                If Not LPKSProvasIgnoraFaltasFJAsterisco Is Nothing Then
                    LPKsProvas.RemoveAll(Function(x) LPKSProvasIgnoraFaltasFJAsterisco.Contains(x))
                End If
            End If
            ' Hours are queried only when some measure or test survives the ignore filtering.
            If LPKsMedidas.Any() OrElse LPKsProvas.Any() Then
                ' The -99 entry keeps an IN list from being empty while the other list drives the
                ' match.
                If Not LPKsMedidas.Any Then LPKsMedidas.Add(-99)
                If Not LPKsProvas.Any Then LPKsProvas.Add(-99)
                ' AndExpression and CloseExpression wrap the OR in parentheses, so the
                ' absence-type filter applies to both the measure branch and the test branch.
                Dim DT As DataTable = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva, EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                                                TempoTipoFaltum.Columns.Fk_TipoFalta, TempoTipoFaltum.Columns.HoraInicio, TempoTipoFaltum.Columns.HoraTermo).From(EstatutoAlunoSumarioRecupera.Schema).
                    InnerJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn).
                    Where(TempoTipoFaltum.Columns.Fk_TipoFalta).IsEqualTo(tipoFal).
                    AndExpression(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva).In(LPKsMedidas).
                    Or(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao).In(LPKsProvas).CloseExpression().ExecuteDataSet().Tables(0)
                For Each R As DataRow In DT.Rows
                    ' A missing start or end time defaults to "00:00" before the difference is
                    ' taken.
                    totalHorasMedida += UtilService.CalculaDiferencaEntreHoras(R.Try(TempoTipoFaltum.Columns.HoraInicio, "00:00"), R.Try(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                Next
            End If

            ' The first item adds measures and tests together; the hours stay separate as a
            ' TimeSpan.
            Return Tuple.Create(Of Integer, TimeSpan)(totalAulas + totalProvas, totalHorasMedida)

        End Function
    End Class

End Namespace
