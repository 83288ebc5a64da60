' Computes, for each enrolment and curricular matrix, the absences recovered through recovery
' tests and corrective measures, and manages a per-school, per-year table of locked months for
' those measures. The private builder runs one grouped query for each of the two sources. It then
' loads the summary rows already tied to those records with a line key of -1 and drops the records
' that have any, sums the recovered hours for each absence type, and writes one output row, tagged
' PR or MC, for each remaining record. The month methods share the EstatutoAlunoMesesBloqueado
' table. The list getter supplies a twelve-month default when nothing is stored, and the saver
' uses the key lookup to avoid inserting a month that already exists.
Imports System.Data.OleDb
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Data.DataTables

Imports SubSonic
Imports SubSonic.Sugar

Imports GalmelioMais.Core.SQL
Imports InovarServices.GLOBAL_
Imports BriteRix.DALDTOs
Namespace DAL
Partial Public Class EstatutoAlunoService


    ''' <summary>
    ''' Returns one row for each recovery-test or corrective-measure record that survives the
    ''' exclusion, PR rows first, then MC rows. Both condition strings are trimmed at once, so
    ''' neither may be Nothing; an empty or blank string means no WHERE clause for that source. The
    ''' caller's text goes into the SQL as it is.
    ''' </summary>
    Private Function GetDataTableTotalFaltasRecuperadas_Common_V2(ByVal whereConditionsEstatutoAlunoProvasRecuperacao As String, ByVal whereConditionsEstatutoAlunoMedidasCorrectivas As String) As DataTable
        ' Trims the text and strips a leading WHERE in any letter case, so callers may pass the
        ' condition with or without the keyword, for example "  where X = 1" becomes "X = 1". The
        ' keyword is added back only when text remains. Only a single space after WHERE is
        ' matched.
        whereConditionsEstatutoAlunoProvasRecuperacao = System.Text.RegularExpressions.Regex.Replace(
                                                            whereConditionsEstatutoAlunoProvasRecuperacao.Trim(),
                                                            "^WHERE ", "",
                                                            System.Text.RegularExpressions.RegexOptions.IgnoreCase
                                                        )
        ' Same normalisation for the corrective-measure condition, which is applied only to the
        ' second query.
        whereConditionsEstatutoAlunoMedidasCorrectivas = System.Text.RegularExpressions.Regex.Replace(
                                                            whereConditionsEstatutoAlunoMedidasCorrectivas.Trim(),
                                                            "^WHERE ", "",
                                                            System.Text.RegularExpressions.RegexOptions.IgnoreCase
                                                        )


        Dim utilSvc As New UtilService
        Dim final As New DataTable
        ' Holds the summary rows tied to records that must not appear in the output. It stays a
        ' new table with no rows and no columns when neither query returns records.
        Dim dtSumarioRecuperaNaoApagar As DataTable
        ' Collects the hour sums from every block of both sources. Merge takes its columns from
        ' the first result merged in, and both block queries return the same column list.
        Dim dtSumarioRecuperaNaoApagarAUX As New DataTable

        Dim dtRecuperacao As DataTable
        Dim dtCorrectiva As DataTable
        Dim sqlQueryNaoApagar As String

        Dim Sql As String = ""

        ' The two final.Rows.Add calls below fill these columns by position, so their order must
        ' match those arrays.
        final.Columns.Add("IDMatricula", GetType(Integer))
        final.Columns.Add("IDMatriz", GetType(Integer))

        final.Columns.Add("IDComponenteFormacao", GetType(Integer))
        final.Columns.Add("IDGrupoOpcaoDisciplinar", GetType(Integer))

        final.Columns.Add("Disciplina", GetType(String))
        final.Columns.Add("TipoMedida", GetType(String))


        ' Absence counts come from the MAX columns of the grouped queries; TotalFaltas is their
        ' plain sum.
        final.Columns.Add("TotalFI", GetType(Integer)) 'I
        final.Columns.Add("TotalFJ", GetType(Integer)) 'J
        final.Columns.Add("TotalFaltas", GetType(Integer)) ' TOTAL

        ' Hour columns are Double and hold values already rounded to two decimals by Math.Round,
        ' which rounds midpoints to even by default.
        final.Columns.Add("TotalHorasFI", GetType(Double)) ' DIFERENCA HORAS TOTALI
        final.Columns.Add("TotalHorasFJ", GetType(Double)) ' DIFERENCA HORAS TOTALJ
        final.Columns.Add("TotalHorasFaltas", GetType(Double)) ' DIFERENCA HORAS TOTAL

        ' Each output row sets exactly one of these keys and leaves the other at 0: MC rows carry
        ' the corrective-measure key, PR rows the recovery-test key.
        final.Columns.Add("Pk_EstatutoAlunoMedidasCorrectivas", GetType(Integer))
        final.Columns.Add("Pk_EstatutoAlunoProvasRecuperacao", GetType(Integer))

        final.AcceptChanges()

        ' filtra as faltas recuperadas ja atribuidas nas medidas corretivas e provas de recuperação
        ' QUE TENHAM SIDO ATRIBUIDAS A FICHAS DE DISCIPLINA

        dtSumarioRecuperaNaoApagar = New DataTable
        ' Base query for summary rows whose line key is -1. The OR of the two IN filters is
        ' appended later, and the query only runs when at least one record was found.
        sqlQueryNaoApagar = "SELECT " +
             EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName + ", " +
             EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName + ", " +
             EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName + " "
        sqlQueryNaoApagar &= "FROM " + Tables.EstatutoAlunoSumarioRecupera + " "
        sqlQueryNaoApagar &= "WHERE (" + EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName + " = - 1) "

        ' ######################## PRIMEIRA PARTE ###################################################
        ' PROVA DE RECUPERAÇÃO
        ' #########################################################################
        Sql = "SELECT " +
                EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName + ", " +
                EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn.QualifiedName + ", " +
                MatrizCurricular.Columns.Fk_ComponenteFormacao + ", " +
                MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar + ", " +
                Disciplina.Columns.NomeExtenso + ", " +
                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + ", " +
                " MAX(" + EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera + ") AS TotalI, " +
                "MAX(" + EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera + ") AS TotalJ  "
        ' MatrizCurricular supplies the component and option-group keys and links to Disciplina
        ' for the name. DistribuicaoCurricular and OfertaCurricular contribute no selected column:
        ' they keep only records with a matching distribution and offer, and make their columns
        ' usable in the caller's condition.
        Sql &= "FROM " & Tables.EstatutoAlunoProvasRecuperacao & " INNER JOIN "
        Sql &= " " & Tables.MatrizCurricular & " ON " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.Disciplina & " ON " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.DistribuicaoCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.OfertaCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
        If (Not String.IsNullOrWhiteSpace(whereConditionsEstatutoAlunoProvasRecuperacao)) Then Sql &= "WHERE " & whereConditionsEstatutoAlunoProvasRecuperacao & " "
        ' Grouping includes the record key, so each record yields one row. If the joins return
        ' several rows for one record, MAX collapses them to a single count rather than adding
        ' duplicates.
        Sql &= "GROUP BY " +
                EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName + ", " +
                EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn.QualifiedName + ", " +
                MatrizCurricular.Columns.Fk_ComponenteFormacao + ", " +
                MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar + ", " +
                Disciplina.Columns.NomeExtenso + ", " +
                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + " "
        ' Runs on the default connection string of the SubSonicProvider data service.
        dtRecuperacao = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, EmptyParam)


        ' #########################################################################
        ' MEIDA CORRETIVA
        ' #########################################################################
        Sql = "SELECT " +
                EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName + ", " +
                EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn.QualifiedName + ", " +
                MatrizCurricular.Columns.Fk_ComponenteFormacao + ", " +
                MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar + ", " +
                Disciplina.Columns.NomeExtenso + ", " +
                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + ", " +
                "MAX(" + EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera + ") AS TotalI, " +
                "MAX(" + EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera + ") AS TotalJ  "
        ' Mirror of the recovery-test query for corrective measures, with the same joins and
        ' grouping, and MAX for the same reason.
        Sql &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " INNER JOIN "
        Sql &= " " & Tables.MatrizCurricular & " ON " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = " & EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.Disciplina & " ON " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.DistribuicaoCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        Sql &= " " & Tables.OfertaCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
        ' Only the corrective-measure condition is used here, so the two sources can be filtered
        ' independently.
        If (Not String.IsNullOrWhiteSpace(whereConditionsEstatutoAlunoMedidasCorrectivas)) Then Sql &= "WHERE " & whereConditionsEstatutoAlunoMedidasCorrectivas & " "
        Sql &= "GROUP BY " +
                EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName + ", " +
                EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn.QualifiedName + ", " +
                MatrizCurricular.Columns.Fk_ComponenteFormacao + ", " +
                MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar + ", " +
                Disciplina.Columns.NomeExtenso + ", " +
                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + " "
        ' Same connection as the recovery-test query.
        dtCorrectiva = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, EmptyParam)

        Dim listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR As List(Of Integer)
        Dim listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR As List(Of Integer)

        ' Distinct record keys of each source. They drive both the exclusion lookup and the
        ' hour-sum queries.
        listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR = dtRecuperacao.Distinct("Pk_EstatutoAlunoProvasRecuperacao")
        listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR = dtCorrectiva.Distinct("Pk_EstatutoAlunoMedidasCorrectivas")

        ' When both sources are empty, this whole block is skipped. Both helper tables then stay
        ' without rows, and the two loops below have nothing to iterate.
        If listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR.Any() OrElse listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR.Any() Then

            ' Runs on [Shared].BdItem.Principal rather than the SubSonic default connection. The
            ' two IN filters are joined with OR, so a summary row matching either a recovery key
            ' or a corrective key is returned. BuildIN gets "-1" as its second argument here,
            ' while the block queries pass an empty string.
            dtSumarioRecuperaNaoApagar = Q([Shared].BdItem.Principal, sqlQueryNaoApagar +
                       " AND (" &
                       String.Join(" OR ",
                           New String() {
                               EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName + " IN " + UtilService.BuildIN(listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR, "-1"),
                               EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName + " IN " + UtilService.BuildIN(listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR, "-1")
                           }
                       ) &
                       ")", EmptyParam)

            ' An empty key list gets a single 0 so the block loop still builds an IN list with a
            ' value. The rows that block returns are flagged for a source that has no records, so
            ' the output loops never read them.
            If Not listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR.Any() Then listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR.Add(0)
            If Not listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR.Any() Then listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR.Add(0)

            Dim uService As New UtilService

            ' The keys are passed to GetSplittedList with 2000, and each block it returns becomes
            ' one query whose result is merged into the auxiliary table.
            For Each BLOCO In uService.GetSplittedList(listFaltasRecuperadasPREmFichaDisciplinaNAOAPAGAR, 2000)

                ' DATEDIFF in minutes divided by a decimal 60 gives fractional hours. For example,
                ' 08:15 to 09:45 is 90 minutes, or 1.5 hours, and the cast keeps 90/60 from being
                ' truncated to 1 by integer division.
                Sql = "SELECT SUM(DATEDIFF(minute, " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & ") / CAST(60 AS decimal)) AS Horas, "
                Sql &= EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & ", " & EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", "
                ' These flags mark the source of each row in the merged table, so the Select calls
                ' below can keep recovery tests and corrective measures apart.
                Sql &= "CAST(1 AS INT) AS ProvaRecuperacao, CAST(0 AS INT) AS MedidaCorretiva "
                Sql &= "FROM  " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
                Sql &= Tables.TempoTipoFaltum & " ON " & EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & " INNER JOIN "
                Sql &= Tables.EstatutoAlunoProvasRecuperacao & " ON "
                Sql &= EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " = " & EstatutoAlunoProvasRecuperacao.Pk_EstatutoAlunoProvasRecuperacaoColumn.QualifiedName & " "
                Sql &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " IN " & UtilService.BuildIN(BLOCO, "") & ") "
                ' Counts only summary rows linked to a recovery test and not to a corrective
                ' measure; the corrective query applies the reverse pair of filters.
                Sql &= "AND (" & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " = 0) "
                Sql &= "GROUP BY " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", " & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & ", " & EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn.QualifiedName & " "
                ' Sums are per absence type, enrolment and matrix. HAVING keeps only types 1 and
                ' 4, so in the loops below type 1 goes to justified hours and every other row,
                ' here always type 4, goes to unjustified hours.
                Sql &= "HAVING (" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & " IN (1, 4)) "

                dtSumarioRecuperaNaoApagarAUX.Merge(Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, EmptyParam))
            Next

            For Each BLOCO In uService.GetSplittedList(listFaltasRecuperadasMCEmFichaDisciplinaNAOAPAGAR, 2000)

                ' Same hour sum for corrective measures, flagged the other way round.
                Sql = "SELECT SUM(DATEDIFF(minute, " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & ") / CAST(60 AS decimal)) AS Horas, "
                Sql &= EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & ", " & EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", "
                Sql &= "CAST(0 AS INT) AS ProvaRecuperacao, CAST(1 AS INT) AS MedidaCorretiva "
                Sql &= "FROM  " & Tables.EstatutoAlunoSumarioRecupera & " INNER JOIN "
                Sql &= Tables.TempoTipoFaltum & " ON " & EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & " INNER JOIN "
                Sql &= Tables.EstatutoAlunoMedidasCorrectiva & " ON "
                Sql &= EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " = " & EstatutoAlunoMedidasCorrectiva.Pk_EstatutoAlunoMedidasCorrectivasColumn.QualifiedName & " "
                Sql &= "WHERE (" & EstatutoAlunoSumarioRecupera.Fk_MediaCorretivaColumn.QualifiedName & " IN " & UtilService.BuildIN(BLOCO, "") & ") "
                ' Counts only summary rows linked to a corrective measure and not to a recovery
                ' test.
                Sql &= "AND (" & EstatutoAlunoSumarioRecupera.Fk_MedidaRecuperacaoColumn.QualifiedName & " = 0) "
                Sql &= "GROUP BY " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", " & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & ", " & EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn.QualifiedName & " "
                Sql &= "HAVING (" & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & " IN (1, 4)) "

                dtSumarioRecuperaNaoApagarAUX.Merge(Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, EmptyParam))
            Next

        End If

        ' FIM - filtra as faltas recuperadas ja atribuidas nas medidas corretivas e provas de recuperação
        ' QUE TENHAM SIDO ATRIBUIDAS A FICHAS DE DISCIPLINA

        Dim listJaTratados As New List(Of String)

        ' ######################## PRIMEIRA PARTE ###################################################
        ' PROVA DE RECUPERAÇÃO
        ' #########################################################################

        For Each dRow As DataRow In dtRecuperacao.Rows
            ' The Rows.Count test comes first with AndAlso because the exclusion table is
            ' column-less when no records were found, and Select on a missing column would throw.
            Dim IDPK = DataRows.Try(dRow, "Pk_EstatutoAlunoProvasRecuperacao", 0)
            ' Vamos filtrar os registos que não podem ser alterados por já terem sido transferidos para uma medida de correção que está em ficha de disciplina
            If dtSumarioRecuperaNaoApagar.Rows.Count > 0 AndAlso
               dtSumarioRecuperaNaoApagar.Select("Fk_MedidaRecuperacao = " & IDPK).Length > 0 Then
                ' A record with any summary row of line key -1 produces no output row at all.
                Continue For
            End If
            ' DataRows.Try falls back to 0 when a value is missing, so the key and counts below
            ' are never null.
            Dim IDMatrizCurricular = DataRows.Try(dRow, "Fk_MatrizCurricular", 0)
            Dim IDMatricula = DataRows.Try(dRow, "FK_Matricula", 0)
            Dim TotalFJ = DataRows.Try(dRow, "TotalJ", 0)
            Dim TotalFI = DataRows.Try(dRow, "TotalI", 0)
            ' Composite key, for example matrix 12 and enrolment 345 give "12##345".
            Dim key As String = IDMatrizCurricular & "##" & IDMatricula

            Dim TotalHorasI As Double = 0
            Dim TotalHorasJ As Double = 0
            ' The auxiliary sums are per enrolment and matrix, not per record. So only the first
            ' record seen for each key receives the hours, and later records with the same key get
            ' 0, which keeps the same hours from being counted twice across rows.
            If Not listJaTratados.Contains(key) Then

                ' Reads only rows flagged as recovery tests, because corrective-measure sums for
                ' the same enrolment and matrix sit in the same table.
                Dim listInterrupcao = dtSumarioRecuperaNaoApagarAUX.Select("FK_Matricula = " & IDMatricula & " AND FK_MatrizCurricular = " & IDMatrizCurricular & " AND ProvaRecuperacao = 1")
                For Each ir As DataRow In listInterrupcao
                    ' Absence type 1 adds to justified hours; the only other type the HAVING
                    ' clause lets through adds to unjustified hours.
                    If DataRows.Try(ir, TempoTipoFaltum.Columns.Fk_TipoFalta, 0) = 1 Then
                        TotalHorasJ += DataRows.Try(Of Double)(ir, "Horas", 0)
                    Else
                        TotalHorasI += DataRows.Try(Of Double)(ir, "Horas", 0)
                    End If
                Next
                ' Marks the key so later recovery-test records for the same enrolment and matrix
                ' skip the hour lookup.
                listJaTratados.Add(key)
            End If

            ' Values are placed by column position, and the two hour figures are rounded
            ' separately from their total. For example, 1.333 and 1.333 give 1.33 and 1.33, but a
            ' total of 2.67.
            final.Rows.Add(New Object() {
                                            IDMatricula,
                                            IDMatrizCurricular,
                                            DataRows.Try(dRow, "Fk_ComponenteFormacao", 0),
                                            DataRows.Try(dRow, "Fk_GrupoOpcaoDisciplinar", 0),
                                            DataRows.Try(Of String)(dRow, "NomeExtenso", ""),
                                            "PR",
                                            TotalFI,
                                            TotalFJ,
                                            TotalFI + TotalFJ,
                                            Math.Round(TotalHorasJ, 2),
                                            Math.Round(TotalHorasI, 2),
                                            Math.Round(TotalHorasJ + TotalHorasI, 2),
                                            0,
                                            IDPK
                                        })

        Next

        ' Marks the PR rows as unchanged before the MC rows are added.
        final.AcceptChanges()

        ' Clearing the keys lets the first corrective measure for each enrolment and matrix get
        ' its hours even when a recovery test with the same key already received its own.
        listJaTratados.Clear()

        ' ######################## SEGUNDA PARTE ###################################################
        ' MEIDA CORRETIVA
        ' #########################################################################
        For Each dRow As DataRow In dtCorrectiva.Rows
            ' Same exclusion as the recovery pass, matched on the corrective-measure link column
            ' instead.
            Dim IDPK = DataRows.Try(dRow, "Pk_EstatutoAlunoMedidasCorrectivas", 0)
            ' Vamos filtrar os registos que não podem ser alterados por já terem sido transferidos para uma medida de correção que está em ficha de disciplina
            If dtSumarioRecuperaNaoApagar.Rows.Count > 0 AndAlso
               dtSumarioRecuperaNaoApagar.Select("Fk_MediaCorretiva = " & IDPK).Length > 0 Then
                Continue For
            End If
            ' Same field reads and key format as the recovery pass.
            Dim IDMatrizCurricular = DataRows.Try(dRow, "Fk_MatrizCurricular", 0)
            Dim IDMatricula = DataRows.Try(dRow, "FK_Matricula", 0)
            Dim TotalFJ = DataRows.Try(dRow, "TotalJ", 0)
            Dim TotalFI = DataRows.Try(dRow, "TotalI", 0)
            Dim key As String = IDMatrizCurricular & "##" & IDMatricula
            Dim TotalHorasI As Double = 0
            Dim TotalHorasJ As Double = 0
            ' As in the recovery pass, only the first corrective measure for each key receives the
            ' hours.
            If Not listJaTratados.Contains(key) Then
                ' Reads only rows flagged as corrective measures.
                Dim listInterrupcao = dtSumarioRecuperaNaoApagarAUX.Select("FK_Matricula = " & IDMatricula & " AND FK_MatrizCurricular = " & IDMatrizCurricular & " AND MedidaCorretiva = 1")
                For Each ir As DataRow In listInterrupcao
                    ' Same type split: type 1 is justified, the other kept type is unjustified.
                    If DataRows.Try(ir, TempoTipoFaltum.Columns.Fk_TipoFalta, 0) = 1 Then
                        TotalHorasJ += DataRows.Try(Of Double)(ir, "Horas", 0)
                    Else
                        TotalHorasI += DataRows.Try(Of Double)(ir, "Horas", 0)
                    End If
                Next
                listJaTratados.Add(key)
            End If

            ' MC row: the corrective key goes in the corrective-measure key column, and the
            ' recovery-test key is set to 0.
            final.Rows.Add(New Object() {
                                            IDMatricula,
                                            IDMatrizCurricular,
                                            DataRows.Try(dRow, "Fk_ComponenteFormacao", 0),
                                            DataRows.Try(dRow, "Fk_GrupoOpcaoDisciplinar", 0),
                                            DataRows.Try(Of String)(dRow, "NomeExtenso", ""),
                                            "MC",
                                            TotalFI,
                                            TotalFJ,
                                            TotalFI + TotalFJ,
                                            Math.Round(TotalHorasJ, 2),
                                            Math.Round(TotalHorasI, 2),
                                            Math.Round(TotalHorasJ + TotalHorasI, 2),
                                            IDPK,
                                            0
                                        })
        Next

        ' Leaves every returned row in the Unchanged state, so callers see no pending changes.
        final.AcceptChanges()

        Return final


    End Function

    ''' <summary>
    ''' Returns the stored month rows for the school and year in the order the query yields them.
    ''' When none exist, it returns twelve entries with key 0 and unlocked. These are never written
    ''' here; the saver decides later whether they become rows.
    ''' </summary>
    Public Function GetListaMesesMedidasProvaRecuperacao(ByVal IDEscola As Integer, ByVal AnoLetivo As Integer) As List(Of DTOEstatutoAlunoMesBloqueado)

        Dim L As New List(Of DTOEstatutoAlunoMesBloqueado)
        Dim ds As DataSet

        ds = DB.Select().From(EstatutoAlunoMesesBloqueado.Schema) _
                                        .Where(EstatutoAlunoMesesBloqueado.Columns.Fk_Escola) _
                                        .IsEqualTo(IDEscola) _
                                        .And(EstatutoAlunoMesesBloqueado.Columns.AnoLetivo) _
                                        .IsEqualTo(AnoLetivo).ExecuteDataSet()
        For Each dRow As DataRow In ds.Tables(0).Rows

            ' A missing month number falls back to 0 before it is passed to DaNomeMes.
            Dim nomeMes As String = UtilService.DaNomeMes(DataRows.Try(Of Integer)(dRow, "Mes", 0), False, False)

            L.Add(New DTOEstatutoAlunoMesBloqueado(
                DataRows.Try(Of Integer)(dRow, "PK_EstatutoAlunoMesesBloqueados", 0),
                DataRows.Try(Of Integer)(dRow, "Mes", 0),
                nomeMes,
                DataRows.Try(Of Boolean)(dRow, "Bloqueado", False)
            ))

        Next

        ' The default runs from month 9 to 12 and then 1 to 8, so month 9 comes first and month 8
        ' last.
        If (L.Count = 0) Then
            For mes As Integer = 9 To 12
                Dim nomeMes As String = UtilService.DaNomeMes(mes, False, False)
                L.Add(New DTOEstatutoAlunoMesBloqueado(
                    0,
                    mes,
                    nomeMes,
                    False
                ))
            Next
            For mes As Integer = 1 To 8
                Dim nomeMes As String = UtilService.DaNomeMes(mes, False, False)
                L.Add(New DTOEstatutoAlunoMesBloqueado(
                    0,
                    mes,
                    nomeMes,
                    False
                ))
            Next
        End If

        Return L

    End Function

    ''' <summary>
    ''' Returns the key of the first stored row for that school, year and month, or 0 when there is
    ''' no row or its key is null. The saver treats 0 as meaning no row yet.
    ''' </summary>
    Private Function GetPKMesesMedidasProvaRecuperacao(ByVal IDEscola As Integer, ByVal Anoletivo As Integer, ByVal Mes As Integer) As Integer
        Dim ds As DataSet

        ds = DB.Select(EstatutoAlunoMesesBloqueado.Columns.Pk_EstatutoAlunoMesesBloqueados).From(EstatutoAlunoMesesBloqueado.Schema) _
                                        .Where(EstatutoAlunoMesesBloqueado.Columns.Fk_Escola) _
                                        .IsEqualTo(IDEscola) _
                                        .And(EstatutoAlunoMesesBloqueado.Columns.AnoLetivo) _
                                        .IsEqualTo(Anoletivo) _
                                        .And(EstatutoAlunoMesesBloqueado.Columns.Mes) _
                                        .IsEqualTo(Mes).ExecuteDataSet()

        ' Only the first row is read; any further rows for the same month are ignored.
        If ds.Tables(0).Rows.Count = 0 Then
            Return 0
        ElseIf ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return 0
        Else
            Return CInt(ds.Tables(0).Rows(0).Item(0))
        End If

    End Function

    ''' <summary>
    ''' A month with no stored row, or with a null flag, counts as unlocked. Only the first matching
    ''' row is read.
    ''' </summary>
    Public Function CheckMesBloqueadoMedidasProvas(ByVal IDEscola As Integer, ByVal AnoLetivo As Integer, ByVal Mes As Integer) As Boolean
        Dim ds As DataSet

        ds = DB.Select(EstatutoAlunoMesesBloqueado.Columns.Bloqueado).From(EstatutoAlunoMesesBloqueado.Schema) _
                                        .Where(EstatutoAlunoMesesBloqueado.Columns.Fk_Escola) _
                                        .IsEqualTo(IDEscola) _
                                        .And(EstatutoAlunoMesesBloqueado.Columns.AnoLetivo) _
                                        .IsEqualTo(AnoLetivo) _
                                        .And(EstatutoAlunoMesesBloqueado.Columns.Mes) _
                                        .IsEqualTo(Mes).ExecuteDataSet()

        If ds.Tables(0).Rows.Count = 0 Then
            Return False
        ElseIf ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return False
        Else
            Return CBool(ds.Tables(0).Rows(0).Item(0))
        End If

    End Function

    ''' <summary>
    ''' Writes one row per entry, passing UtilizadorLOG to Save. An entry with key 0 is skipped when
    ''' its month already has a row. So saving the default list after some months were stored
    ''' creates no duplicates, but it also cannot change those stored months through key-0 entries.
    ''' </summary>
    Public Sub SaveListaMesesMedidasProvaRecuperacao(ByVal IDEscola As Integer, ByVal AnoLetivo As Integer, ByVal L As List(Of DTOEstatutoAlunoMesBloqueado), ByVal UtilizadorLOG As String)
        For Each I As DTOEstatutoAlunoMesBloqueado In L
            If (I._PKEstatutoAlunoMesBloqueado = 0) Then
                ' The lookup runs only for key-0 entries. Entries that already carry a key are
                ' always saved.
                If (GetPKMesesMedidasProvaRecuperacao(IDEscola, AnoLetivo, I._Mes) <> 0) Then
                    Continue For
                End If
            End If
            ' The entity is built from the entry's own key, and every field is set from the
            ' arguments and the entry before Save, so stored values are replaced and never merged.
            Dim mesBloqueado As New EstatutoAlunoMesesBloqueado(I._PKEstatutoAlunoMesBloqueado)
            mesBloqueado.Fk_Escola = IDEscola
            mesBloqueado.AnoLetivo = AnoLetivo
            mesBloqueado.Mes = I._Mes
            mesBloqueado.Bloqueado = I._MesBloqueado
            mesBloqueado.Save(UtilizadorLOG)
        Next
    End Sub

End Class
End Namespace
