' Turns "sumário recupera" rows (absences recovered against a teaching summary) into DTOs for a
' set of classes and curricular matrices, and builds data tables of recovered absences filtered by
' enrolment, by class or by date range. GetFaltasSumariosRecuperou runs several queries in
' sequence: it collects the matching recupera ids and the student behind each one, loads the
' detail rows for those ids, maps each distribution module to its curricular matrix, then builds
' one DTO per detail row that passes the time-slot filter. The GetDataTable overloads only compose
' WHERE fragments, one for recovery tests and one for corrective measures, and hand both to a
' shared private method.
Imports GalmelioMais.Core
Imports BriteRix.DALDTOs
Imports BriteRix.DAL
Imports GalmelioMais.Core.Extensions
Namespace DAL
Partial Public Class EstatutoAlunoService

    ''' <summary>
    ''' Both id lists are spliced into the SQL text through BuildIN. When no recupera row matches,
    ''' the detail query runs with an id list of -1 and the method returns an empty list.
    ''' </summary>
    Public Function GetFaltasSumariosRecuperou(ByVal LFKTurma As List(Of Integer), ByVal LFKMatrizCurricular As List(Of Integer)) As List(Of DTOMedidasCorretRecupSumariosFaltas)

        Dim results As New List(Of DTOMedidasCorretRecupSumariosFaltas)
        ' Used only for the TryGetValue conversions in the final loop.
        Dim us As New UtilService

        Dim strSql As String = ""

        Dim sqlProvas As String
        ' Subquery returning recovery-test ids whose enrolment has an enrolment line in a shift of
        ' a curricular offer of one of the given classes, restricted to the given matrices. The
        ' link to the test is made through the enrolment (Fk_Matricula), not through the line
        ' itself.
        sqlProvas = "SELECT DISTINCT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & " "
        sqlProvas &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
        sqlProvas &= Tables.LinhaMatricula & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
        sqlProvas &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        sqlProvas &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        sqlProvas &= Tables.EstatutoAlunoProvasRecuperacao & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & " "

        sqlProvas &= "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKTurma, "") & ") AND ( " & EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular & " IN " & UtilService.BuildIN(LFKMatrizCurricular, "") & ") "

        Dim sqlMedidas As String

        ' Same path as sqlProvas, but it returns corrective-measure ids, keyed on the measure's
        ' own enrolment and matrix columns.
        sqlMedidas = "SELECT DISTINCT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & " "
        sqlMedidas &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
        sqlMedidas &= Tables.LinhaMatricula & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
        sqlMedidas &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        sqlMedidas &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        sqlMedidas &= Tables.EstatutoAlunoMedidasCorrectiva & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & "  "
        sqlMedidas &= "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKTurma, "") & ") AND ( " & EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular & " IN " & UtilService.BuildIN(LFKMatrizCurricular, "") & ") "

        ' The Matricula table is joined twice, once per side, so the corrective-measure side uses
        ' the alias M_Matricula_1. Each row then carries the student from the corrective measure
        ' and the student from the recovery test, and at most one of them is normally filled.
        strSql = "SELECT " & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & ", M_Matricula_1.FK_Aluno AS FKALunoCorretiva, " & Matricula.Fk_AlunoColumn.QualifiedName & " AS FKAlunoRecuperacao "
        strSql &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " LEFT OUTER JOIN "

        strSql &= Tables.Matricula & " AS M_Matricula_1 ON " & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & " = M_Matricula_1.PK_Matricula RIGHT OUTER JOIN "

        ' The joins are nested: the first ON below closes Matricula RIGHT JOIN recovery tests, the
        ' second attaches that group to the recupera table, and the third closes the outer RIGHT
        ' JOIN from the corrective side. Every recupera row is therefore kept, whichever link it
        ' has.
        strSql &= Tables.EstatutoAlunoSumarioRecupera & " LEFT OUTER JOIN "

        strSql &= Tables.Matricula & " RIGHT OUTER JOIN "
        strSql &= Tables.EstatutoAlunoProvasRecuperacao & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & " ON "
        strSql &= EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName & " ON "
        strSql &= EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName & " = " & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " "

        ' OR lets a recupera row qualify through either its corrective measure or its recovery
        ' test.
        strSql &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " IN (" & sqlMedidas & ")) "
        strSql &= "OR (" & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " IN (" & sqlProvas & ")) "

        Dim dtEstStart As DataTable = SQL.Q([Shared].BdItem.Principal, strSql, SQL.EmptyParam)

        Dim ls As List(Of Integer) = New List(Of Integer)

        If dtEstStart.Rows.Count > 0 Then
            ls = dtEstStart.Distinct("Pk_EstatutoAlunoSumarioRecupera").ToList
        End If

        ' Keeps the detail query's IN list from ever being empty.
        If ls.Count = 0 Then
            ls.Add(-1)
        End If

        ' Maps recupera id to a student id. The first row seen for an id wins and later duplicates
        ' are ignored. The corrective-side student is preferred and the recovery-test student is
        ' the fallback when the first is null or 0. Example: (10, NULL, 55) gives 10→55, and (11,
        ' 42, 55) gives 11→42.
        Dim dictMedida As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
        For Each row As DataRow In dtEstStart.Rows
            Dim idEstRec As Integer = row.Try("Pk_EstatutoAlunoSumarioRecupera", 0)
            If dictMedida.ContainsKey(idEstRec) Then
            Else
                Dim idMedid As Integer = row.Try("FKALunoCorretiva", 0)
                If idMedid = 0 Then
                    idMedid = row.Try("FKAlunoRecuperacao", 0)
                End If
                dictMedida.Add(idEstRec, idMedid)
            End If
        Next

        ' Detail query. Absence line, enrolment line and time slot are left-joined, so they may be
        ' null. Summary, distribution and module are inner-joined, so recupera rows without a
        ' summary drop out. Each CASE takes the time slot's hours and falls back to the summary's
        ' hours when the slot has none. Pk_TempoTipoFalta is the recupera table's own foreign key,
        ' aliased.
        strSql = DB.Select(
            LinhaMatricula.Columns.Fk_Matricula,
            EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva,
            EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
            EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario,
            EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta, ProfessorSumario.Columns.DataSumario,
            TempoTipoFaltum.Columns.Fk_TipoFalta, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " AS Pk_TempoTipoFalta ", TempoTipoFaltum.Columns.Tempo, ProfessorSumario.Columns.Fk_DistribuicaoModulo,
            ModuloCurricular.Columns.Pk_ModuloCurricular,
            ModuloCurricular.Columns.Codigo,
            ModuloCurricular.Columns.Designacao, EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName,
            "CASE WHEN (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " IS NULL) THEN " & ProfessorSumario.HoraInicioColumn.QualifiedName & " ELSE " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " END AS HoraInicio ",
            "CASE WHEN (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " IS NULL) THEN " & ProfessorSumario.HoraFimColumn.QualifiedName & " ELSE " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " END AS HoraTermo ").From(EstatutoAlunoSumarioRecupera.Schema).LeftOuterJoin(LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn).LeftOuterJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).LeftOuterJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn).InnerJoin(ProfessorSumario.Pk_ProfessorSumarioColumn, EstatutoAlunoSumarioRecupera.Fk_SumarioColumn).InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement

        strSql &= "WHERE (" & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & " IN " & UtilService.BuildIN(ls, "") & ")"

        Dim dt As DataTable = SQL.Q([Shared].BdItem.Principal, strSql, SQL.EmptyParam)
        ' One entry per detail row, so duplicates are expected; they are removed before building
        ' the IN list.
        Dim LFdistribuicaomod As List(Of Integer) = dt.ColumnAsList("Fk_DistribuicaoModulo")

        Dim dictdist As Dictionary(Of Integer, Integer)
        dictdist = New Dictionary(Of Integer, Integer)

        Dim sqlDistribuicoes As String

        ' With no distribution ids the query is skipped. dictdist then stays empty and every DTO
        ' gets matrix 0.
        If LFdistribuicaomod.Count > 0 Then
            sqlDistribuicoes = "SELECT " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " "
            sqlDistribuicoes &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
            sqlDistribuicoes &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            sqlDistribuicoes &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
            sqlDistribuicoes &= "WHERE (" & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(LFdistribuicaomod.Distinct.ToList, "") & ") "
            ' GROUP BY yields one row per distribution and matrix pair, which feeds the
            ' distribution-to-matrix dictionary.
            sqlDistribuicoes &= "GROUP BY " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " "

            Dim dtdist As DataTable = SQL.Q([Shared].BdItem.Principal, sqlDistribuicoes, SQL.EmptyParam)

            If dtdist.Rows.Count > 0 Then
                dictdist = dtdist.ToDictionary(Of Integer, Integer)("Pk_DistribuicaoModulo", "Fk_MatrizCurricular")
            End If
        End If


        For Each row As DataRow In dt.Rows
            Dim IdTempoTipoFalta As Integer = row.Try("Pk_TempoTipoFalta", 0)


            ' Rows that reference a time slot (id > 0) whose Tempo is 0 or null produce no DTO.
            ' Example: Pk_TempoTipoFalta 7 with Tempo NULL is skipped. Pk_TempoTipoFalta 0 or -1
            ' is kept whatever its Tempo.
            If row.Try(Of Integer)("Tempo", 0) = 0 AndAlso IdTempoTipoFalta > 0 Then
                'vamos a base
            Else
                Dim FkLinhaMatriculaFalta As Integer = row.Try("Fk_LinhaMatriculaFalta", 0)
                Dim FkMatricula As Integer = us.TryGetValue(Of Integer)(row("Fk_Matricula"), 0)
                Dim Tempo As String = us.TryGetValue(Of String)(row("Tempo"), "0")
                Dim DataSumario As String = us.TryGetValue(Of String)(row("DataSumario"), "")
                Dim idsumario As Integer = us.TryGetValue(Of Integer)(row("FK_Sumario"), 0)

                Dim idmodulo As Integer = us.TryGetValue(Of Integer)(row("PK_ModuloCurricular"), 0)
                Dim Modcodigo As String = us.TryGetValue(Of String)(row("Codigo"), "")
                Dim modulo As String = us.TryGetValue(Of String)(row("Designacao"), "")
                Dim fk_distribuicao As Integer = us.TryGetValue(Of Integer)(row("Fk_DistribuicaoModulo"), 0)
                Dim tiposdiferentes As Boolean = False
                Dim fazer As Boolean = True


                Dim FKTipoFalta As Integer = row.Try("Fk_TipoFalta", 0)

                ' With no absence type, a time-slot or absence-line id of -1 forces Justificada.
                ' Example: Fk_TipoFalta NULL and Pk_TempoTipoFalta -1 gives Justificada, while
                ' both ids at 0 keep type 0.
                If (FKTipoFalta = 0 AndAlso (IdTempoTipoFalta = -1 OrElse FkLinhaMatriculaFalta = -1)) Then
                    FKTipoFalta = TipoFaltaEnum.Justificada
                End If

                Dim idEstRec As Integer = row.Try("Pk_EstatutoAlunoSumarioRecupera", 0)

                Dim idmedidacorretiva As Integer = 0
                ' Null hours become "00:00".
                Dim horainicio As String = row.Try(TempoTipoFaltum.Columns.HoraInicio, "00:00")
                Dim horatermo As String = row.Try(TempoTipoFaltum.Columns.HoraTermo, "00:00")

                ' Despite its name, idmedidacorretiva receives the student id stored in
                ' dictMedida, or 0 when the recupera id was not collected.
                If dictMedida.ContainsKey(idEstRec) Then
                    idmedidacorretiva = dictMedida.Item(idEstRec)
                End If

                ' 0 when the distribution has no matrix entry; it is passed to the DTO as a
                ' string.
                Dim fkmatrizcurricular As Integer = 0
                If dictdist.ContainsKey(fk_distribuicao) Then
                    fkmatrizcurricular = dictdist.Item(fk_distribuicao)
                End If

                ' DataSumario goes in twice: as a short date string parsed by CDateMinha, and as a
                ' Date with its time removed, defaulting to 1900-01-01 when null.
                results.Add(New DTOMedidasCorretRecupSumariosFaltas(FkMatricula, idmedidacorretiva, idsumario, fk_distribuicao, idmodulo, Modcodigo, modulo, UtilService.CDateMinha(DataSumario).ToShortDateString(), CStr(fkmatrizcurricular), FkLinhaMatriculaFalta, IdTempoTipoFalta, FKTipoFalta, Tempo, True, horainicio, horatermo, row.Try(Of Date)("DataSumario", New Date(1900, 1, 1)).Date, 0))
            End If
        Next

        Return results
    End Function



    ''' <summary>
    ''' Obtém as faltas recuperadas com sumários anexados.
    ''' </summary>
    ''' <param name="IdMatricula"></param>
    ''' <param name="DataInicio"></param>
    ''' <param name="DataFim"></param>
    ''' <returns></returns>
    Public Function GetDataTableTotalFaltasRecuperadas(ByVal IdMatricula As Integer, ByVal DataInicio As Date, ByVal DataFim As Date) As DataTable

        ' The enrolment id is concatenated as a number. Each fragment filters on its own table's
        ' Data column with dates stripped of time, so recovery tests and corrective measures are
        ' bounded by the same range.
        Dim whereConditionsAgrupadas As String =
            EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " = " & IdMatricula & " AND " &
            UtilService.SQLIsBetween(EstatutoAlunoProvasRecuperacao.Columns.Data, DataInicio.Date, DataFim.Date) & "  "

        Dim WhereConditionsCorretivas As String =
            EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " = " & IdMatricula & " AND " &
            UtilService.SQLIsBetween(EstatutoAlunoMedidasCorrectiva.Columns.Data, DataInicio.Date, DataFim.Date) & "  "

        Return GetDataTableTotalFaltasRecuperadas_Common(whereConditionsAgrupadas, WhereConditionsCorretivas)

    End Function

    ''' <summary>
    ''' Obtém as faltas recuperadas anexadas a sumários.
    ''' </summary>
    ''' <param name="fksTurmas"></param>
    ''' <returns></returns>
    Public Function GetDataTableTotalFaltasRecuperadasPorTurmas(fksTurmas As IEnumerable(Of Integer)) As DataTable

        ' Only a class filter, so the same fragment is used for both sides. It relies on
        ' OfertaCurricular being present in the shared query.
        Dim whereConditions As String =
            OfertaCurricular.Columns.Fk_Turma & " IN " & UtilService.BuildIN(fksTurmas, "")

        Return GetDataTableTotalFaltasRecuperadas_Common(whereConditions, whereConditions)
    End Function

    ''' <summary>
    ''' Obtém as faltas recuperadas anexadas a sumários, entre intervalo de datas (aplicado para provas de recuperação e medidas corretivas).
    ''' </summary>
    ''' <param name="fksTurmas"></param>
    ''' <returns></returns>
    Public Function GetDataTableTotalFaltasRecuperadasPorTurmas(fksTurmas As IEnumerable(Of Integer), DataInicio As Date, DataFim As Date) As DataTable

        ' The class filter is combined with each table's own Data range, as in the enrolment
        ' overload.
        Dim whereConditions As String =
            OfertaCurricular.Columns.Fk_Turma & " IN " & UtilService.BuildIN(fksTurmas, "")

        Dim whereConditionsAgrupadas As String =
        whereConditions & " AND " &
        UtilService.SQLIsBetween(EstatutoAlunoProvasRecuperacao.Columns.Data, DataInicio.Date, DataFim.Date) & "  "

        Dim whereConditionsCorretivas As String =
        whereConditions & " AND " &
        UtilService.SQLIsBetween(EstatutoAlunoMedidasCorrectiva.Columns.Data, DataInicio.Date, DataFim.Date) & "  "

        Return GetDataTableTotalFaltasRecuperadas_Common(whereConditionsAgrupadas, whereConditionsCorretivas)

    End Function

    ''' <summary>
    ''' Método de acesso a dados; não fazer reutilização!
    ''' </summary>
    ''' <returns></returns>
    Private Function GetDataTableTotalFaltasRecuperadas_Common(whereConditionsEstatutoAlunoProvasRecuperacao As String,
                                               whereConditionsEstatutoAlunoMedidasCorrectivas As String) As DataTable

        ' Passes both fragments unchanged, in the same order, to the V2 implementation.
        Return GetDataTableTotalFaltasRecuperadas_Common_V2(whereConditionsEstatutoAlunoProvasRecuperacao, whereConditionsEstatutoAlunoMedidasCorrectivas)

    End Function

End Class
End Namespace
