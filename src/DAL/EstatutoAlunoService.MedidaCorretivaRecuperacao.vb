' Finds, stores and reads back the lesson summaries that a student's absences are tied to when a
' corrective measure or a recovery test is recorded for one curriculum matrix.
' GetQueryParaFaltasJAsterisco only builds SQL text, for one class or for every class the given
' enrollments passed through, and leaves running it to the caller. SaveMedidaCorretivaRecuperacao
' writes either a corrective-measure header or a recovery-test header first, because its key is
' needed by the EstatutoAlunoSumarioRecupera link rows it then writes. It also prunes link rows
' that were not part of the save. DeleteMedidaCorretivaRecuperacao removes a header with its
' links, and GetFaltasSumariosRecuperou reads those links back as DTOs across one enrollment or
' all of the student's course enrollments.
Imports BriteRix.DALDTOs
Imports BriteRix.DAL
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class EstatutoAlunoService

#Region "Queries"

    Private Function GetQueryParaFaltasJAsterisco(ByVal TodosAnosDoCurso As Boolean, ByVal FKMatrizCurricular As Integer, ByVal LFKTurma As List(Of Integer), ByVal LFKMatriculas As List(Of Integer), ByVal FKTurma As Integer, ByVal DataMatricula As Date, ByVal FKOfertaTurno As List(Of Integer), ByVal LFKsOfertaTurnoParaJAsterisco As List(Of Integer)) As String
        ' O que acontece é que se trata de uma retenção no mesmo ano então não posso restringir apenas à turma e oferta turno do aluno pq vai apanhar apenas o que ele teve
        ' no ano que reprovou porque a partir do momento em que foi retido passou a estar integrado num novo percurso imediatamente então anda ao arrasto e com outra oferta turno
        ' o que quero ir buscar é todo o registo desde que o ano curricular a que se refere é menor que o do aluno e com a mesma turma e deste modo a matrícula também é menor
        ' O aluno não sai da turma de origem por isso tenho que buscar o registo nela se o aluno aí permaneceu mais algum tempo antes de transitar.
        ' neste caso, integrado no programa de acompanhamento

        Dim TurmasEDataMatricula As New List(Of Tuple(Of Integer, Date))

        'assim descobre se ele já esteve noutra(s) turma(s)
        Dim sqlFaltaBuscaTurma As String
        If TodosAnosDoCurso Then


            ' DISTINCT works on the pair, so a class seen under two enrollment dates gives two
            ' pairs and therefore two UNION branches below.
            sqlFaltaBuscaTurma = "SELECT DISTINCT M_OfertaCurricular.FK_Turma, M_Matricula.DataMatricula "
            sqlFaltaBuscaTurma &= "FROM M_LinhaMatricula INNER JOIN "
            sqlFaltaBuscaTurma &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
            sqlFaltaBuscaTurma &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
            sqlFaltaBuscaTurma &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula "
            ' Enrollment ids are integers formatted straight into the IN list by
            ' UtilService.BuildIN.
            sqlFaltaBuscaTurma &= "WHERE (M_LinhaMatricula.FK_Matricula IN " & UtilService.BuildIN(LFKMatriculas, "") & ") "
            sqlFaltaBuscaTurma &= "ORDER BY M_OfertaCurricular.FK_Turma "

            Dim dtFaltaTurma As DataTable = SQL.Q([Shared].BdItem.Principal, sqlFaltaBuscaTurma, SQL.EmptyParam)

            For Each r As DataRow In dtFaltaTurma.Rows
                ' A missing class falls back to 0 and a missing date falls back to 1/1/1900. .Date
                ' drops the time, so the later date filter works on whole days.
                TurmasEDataMatricula.Add(Tuple.Create(DataRows.Try(r, "FK_Turma", 0), DataRows.Try(Of Date)(r, "DataMatricula", #1/1/1900#).Date))
            Next
        Else
            ' In the single-class case the date is used as given. Its time part is only stripped
            ' later, by ttm.Item2.Date.
            TurmasEDataMatricula.Add(Tuple.Create(FKTurma, DataMatricula))
        End If

        Dim sqlFaltaJAsterisco As String = ""

        ' Each pair contributes one branch. Its class goes into the Fk_Turma filter and its date
        ' into the date filter.
        For Each ttm In TurmasEDataMatricula
            ' Every branch must list the same columns in the same order for UNION to accept them.
            ' The description is cast to VARCHAR(8000) so it can take part in the duplicate
            ' removal UNION performs. Any text beyond 8000 characters is cut off.
            Dim sqlFaltaJAsteriscoTurmaX As String = "SELECT " & ProfessorSumario.DataSumarioColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & ", " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & ", CAST(" & ProfessorSumario.DescricaoSumarioColumn.QualifiedName & " AS VARCHAR(8000)) AS DescricaoSumario, " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", " & ProfessorSumario.HoraInicioColumn.QualifiedName & " AS " & ProfessorSumario.Columns.HoraInicio & ", " & ProfessorSumario.HoraFimColumn.QualifiedName & " AS " & ProfessorSumario.Columns.HoraFim & " "
            sqlFaltaJAsteriscoTurmaX &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.AnoLectivoTempoLectivoTurma & " ON " & ProfessorSumario.Fk_TempoLectivoColumn.QualifiedName & " = " & AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            sqlFaltaJAsteriscoTurmaX &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
            ' The turno filter uses LFKsOfertaTurnoParaJAsterisco when it has any ids and falls
            ' back to FKOfertaTurno otherwise. For example, an empty override list with
            ' FKOfertaTurno {7, 9} gives IN (7, 9). The matrix and class ids are integers
            ' concatenated directly into the text.
            sqlFaltaJAsteriscoTurmaX &= "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & ttm.Item1 & ") AND (" & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = " & FKMatrizCurricular & ") AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " IN " & UtilService.BuildIN(If(LFKsOfertaTurnoParaJAsterisco.Count = 0, FKOfertaTurno, LFKsOfertaTurnoParaJAsterisco), "") & ") "
            ' The summary date is compared with this pair's enrollment date through
            ' UtilService.SQLDateLess.
            sqlFaltaJAsteriscoTurmaX &= "AND (" & UtilService.SQLDateLess(ProfessorSumario.DataSumarioColumn.QualifiedName, ttm.Item2.Date) & ") "

            ' The first branch becomes the base and later ones are appended, so three pairs give A
            ' UNION B UNION C. Rows that are identical across branches come out only once.
            If sqlFaltaJAsterisco = "" Then
                sqlFaltaJAsterisco = sqlFaltaJAsteriscoTurmaX
            Else
                sqlFaltaJAsterisco &= " UNION " & sqlFaltaJAsteriscoTurmaX
            End If
        Next

        Return sqlFaltaJAsterisco
    End Function


#End Region

    ''' <summary>
    ''' Returns (corrective-measure PK, recovery-test PK). Only the header matching MedidaCorretiva
    ''' is saved, and the other PK is returned exactly as it was passed in.
    ''' </summary>
    Public Function SaveMedidaCorretivaRecuperacao(ByVal IDTurma As Integer, ByVal IDMatricula As Integer, ByVal IDMAtriz As Integer, ByVal MedidaCorretiva As Boolean, ByVal PKMedidaCorret As Integer, ByVal PKMedidaRecup As Integer, ByVal DataMedida As Date, ByVal DescricaoModalidade As String, ByVal Avaliacao As String, ByVal ldto As List(Of DTOMedidasCorretRecupSumariosFaltas), ByVal UtilizadorLOG As String) As Tuple(Of Integer, Integer)

        ' The header stores counts derived from the DTO list rather than counts supplied by the
        ' caller.
        Dim TotalFaltasJ As Integer = 0
        Dim TotalFaltasI As Integer = 0
        For Each dto As DTOMedidasCorretRecupSumariosFaltas In ldto
            ' UCase makes the match case-insensitive, and "J*" counts as justified. For example,
            ' types "i", "J*", "J", "F" give TotalFaltasI = 1 and TotalFaltasJ = 2, while "F"
            ' counts toward neither.
            Select Case UCase(dto.Tipo_Falta)
                Case "I"
                    TotalFaltasI += 1
                Case "J", "J*"
                    TotalFaltasJ += 1
                Case Else
            End Select
        Next

        If MedidaCorretiva Then
            ' The date travels as a short-date string, so its format follows the current culture.
            Dim dtoAlunoMedCorr As New DTOEstatoAlunoMedidasCorr(PKMedidaCorret, IDMatricula, 0, DataMedida.ToShortDateString, IDMAtriz, 0, "", DescricaoModalidade, Avaliacao, TotalFaltasJ, TotalFaltasI)
            PKMedidaCorret = Me.SaveEstatutoAlunoMedidasCorretivas(dtoAlunoMedCorr, UtilizadorLOG)
        Else
            Dim dto = New DTOEstatutoAlunoProvaRecup(PKMedidaRecup, IDMatricula, 0, DataMedida.ToShortDateString, IDMAtriz, 0, "", DescricaoModalidade, Avaliacao, TotalFaltasJ, TotalFaltasI)
            PKMedidaRecup = Me.SaveEstatutoAlunosProvasRecuperacao(dto, UtilizadorLOG)
        End If

        ' If both keys are still 0, no header exists to attach links to, so the link table is left
        ' untouched.
        If PKMedidaCorret = 0 And PKMedidaRecup = 0 Then
            Return Tuple.Create(PKMedidaCorret, PKMedidaRecup)
        End If

        ' Collects the key of every link row written in this call. Links of the same header that
        ' are not in this list are deleted afterwards.
        Dim listaPKsEstatutoAlunosSumarioRecupera As New List(Of Integer)

        For Each dtoFalt In ldto

            ' Each link row is built from the DTO's own PK_MedidaCorretSumarioFaltas. Both header
            ' foreign keys are set, and the one for the kind not being saved gets whatever value
            ' the caller passed in.
            Dim novoRegistoFaltaJAsteriscoOuJou As New EstatutoAlunoSumarioRecupera(dtoFalt.PK_MedidaCorretSumarioFaltas)
            novoRegistoFaltaJAsteriscoOuJou.Fk_MediaCorretiva = PKMedidaCorret
            novoRegistoFaltaJAsteriscoOuJou.Fk_MedidaRecuperacao = PKMedidaRecup
            novoRegistoFaltaJAsteriscoOuJou.Fk_Sumario = dtoFalt.FK_Sumario
            novoRegistoFaltaJAsteriscoOuJou.Fk_LinhaMatriculaFalta = dtoFalt.FK_LinhaMatriculaFalta
            novoRegistoFaltaJAsteriscoOuJou.Fk_TempoTipoFalta = dtoFalt.FK_TempoTipoFalta

            novoRegistoFaltaJAsteriscoOuJou.Save(UtilizadorLOG)

            ' The key is read after Save so that newly written rows are also protected from the
            ' cleanup below.
            listaPKsEstatutoAlunosSumarioRecupera.Add(novoRegistoFaltaJAsteriscoOuJou.Pk_EstatutoAlunoSumarioRecupera)
        Next

        ' -1 keeps the NotIn list from being empty. With an empty ldto, every existing link of
        ' this header is therefore deleted.
        If listaPKsEstatutoAlunosSumarioRecupera.Count = 0 Then listaPKsEstatutoAlunosSumarioRecupera.Add(-1)

        'agora vai apagar todos os que não estão na lista
        Dim ds As New DataSet
        ' The cleanup is scoped to the foreign key of the header kind just saved, so links of the
        ' other kind are never touched here.
        If MedidaCorretiva Then
            ds = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).From(EstatutoAlunoSumarioRecupera.Schema).Where(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva).IsEqualTo(PKMedidaCorret).And(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).NotIn(listaPKsEstatutoAlunosSumarioRecupera).ExecuteDataSet
        Else
            ds = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).From(EstatutoAlunoSumarioRecupera.Schema).Where(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao).IsEqualTo(PKMedidaRecup).And(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).NotIn(listaPKsEstatutoAlunosSumarioRecupera).ExecuteDataSet
        End If

        ' Stale links are removed one by one by primary key.
        For Each dr As DataRow In ds.Tables(0).Rows
            EstatutoAlunoSumarioRecupera.Delete(CInt(dr("Pk_EstatutoAlunoSumarioRecupera")))
        Next


        Return Tuple.Create(PKMedidaCorret, PKMedidaRecup)
    End Function

    ''' <summary>
    ''' The log entry is written before any delete, so it exists even if a delete fails. It records
    ''' the PK, matrix and enrollment of the removed record.
    ''' </summary>
    Public Sub DeleteMedidaCorretivaRecuperacao(ByVal dto As DTOMedidasCorretivasRecuperacao, ByVal UtilizadorLog As String, ByVal EnderecoIP As String)

        Dim logSrvc As New LogService

        logSrvc.SaveLog("APAGOU MEDIDA CORRETIVA_RECUPERACAO", EnderecoIP, "Apagou Registo PK:" & dto.PK_MedidasCorrectivaRecuperacao & ", FKMatriz:" & dto.FK_MatrizCurricular & ", FKMatricula:" & dto.FK_Matricula & "", "", Nothing, UtilizadorLog, dto.PK_MedidasCorrectivaRecuperacao)

        ' Medida_Corretiva picks both the header table and the link foreign key. Links are deleted
        ' by that foreign key value, not one row at a time.
        If dto.Medida_Corretiva Then
            Me.ApagaEstatutoAlunoMedidasCorrectivas(dto.PK_MedidasCorrectivaRecuperacao)
            EstatutoAlunoSumarioRecupera.Delete(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva, dto.PK_MedidasCorrectivaRecuperacao)
        Else
            Me.ApagaEstatutoAlunoProvasRecuperacao(dto.PK_MedidasCorrectivaRecuperacao)
            EstatutoAlunoSumarioRecupera.Delete(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao, dto.PK_MedidasCorrectivaRecuperacao)
        End If

    End Sub

    ''' <summary>
    ''' Reads back every saved absence/summary link for the enrollment and matrix, or for all of the
    ''' student's course enrollments when VerificaTodosAnos is set.
    ''' </summary>
    Public Function GetFaltasSumariosRecuperou(ByVal FKMatricula As Integer, ByVal FKMatrizCurricular As Integer, ByVal VerificaTodosAnos As Boolean) As List(Of DTOMedidasCorretRecupSumariosFaltas)

        Dim list As New List(Of DTOMedidasCorretRecupSumariosFaltas)
        Dim utilSrvc As New UtilService
        Dim mtSrvc As New MatriculaService
        Dim sqlLigacoes As String = ""

        ' By default only the given enrollment is searched.
        Dim ldtoMatric As New List(Of Integer)
        ldtoMatric.Add(FKMatricula)

        If VerificaTodosAnos Then

            ' Looks up the student and a class for this enrollment so the service can list the
            ' enrollments of the same course.
            Dim dsQ = DB.Select("DISTINCT " & Matricula.Columns.Fk_Aluno, OfertaCurricular.Columns.Fk_Turma) _
                .From(Matricula.Schema).InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .Where(Matricula.Columns.Pk_Matricula).IsEqualTo(FKMatricula).ExecuteDataSet

            Dim FKAluno As Integer = 0
            Dim FKTurma As Integer = 0

            ' Only the first row is used. When the enrollment has lines in several classes, which
            ' class is picked depends on the row order the query returns.
            For Each r As DataRow In dsQ.Tables(0).Rows
                FKAluno = DataRows.Try(r, "FK_Aluno", 0)
                FKTurma = DataRows.Try(r, "FK_Turma", 0)
                Exit For
            Next

            ldtoMatric = mtSrvc.DaListaIDsMatriculasCursoAluno(FKAluno, FKTurma)

            ' If the service returns no enrollments, the search falls back to the original
            ' enrollment, so the IN lists below are never empty.
            If ldtoMatric.Count = 0 Then ldtoMatric.Add(FKMatricula)

        End If


        ' Subquery text for the recovery-test keys of the chosen enrollments and matrix. It is
        ' embedded inside the link query rather than run separately.
        Dim sqlProvas As String = "SELECT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & " "
        sqlProvas &= "FROM " & Tables.EstatutoAlunoProvasRecuperacao & " "
        sqlProvas &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " IN " & UtilService.BuildIN(ldtoMatric, "") & ") AND ( " & EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "

        ' Subquery text for the corrective-measure keys, filtered the same way.
        Dim sqlMedidas As String = "SELECT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & " "
        sqlMedidas &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " "
        sqlMedidas &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " IN " & UtilService.BuildIN(ldtoMatric, "") & ") AND ( " & EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular & " = " & FKMatrizCurricular & ") "

        ' The link query is built from the SubSonic builder and then receives a hand-written
        ' WHERE. A link matches if it belongs to either kind of header.
        sqlLigacoes = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).From(EstatutoAlunoSumarioRecupera.Schema).BuildSqlStatement

        sqlLigacoes &= "WHERE (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva & " IN (" & sqlMedidas & ")) "
        sqlLigacoes &= "OR (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao & " IN (" & sqlProvas & ")) "

        ' This query runs on the SubSonic provider's default connection, while the other queries
        ' here use [Shared].BdItem.Principal.
        Dim dtLigacoes As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlLigacoes, SQL.EmptyParam)

        Dim ListaSumario As New List(Of Integer)
        If dtLigacoes.Rows.Count > 0 Then ListaSumario = DataTables.Distinct(dtLigacoes, "Pk_EstatutoAlunoSumarioRecupera").ToList()

        ' -1 keeps the IN clause valid when no links were found. The final query then returns no
        ' rows and the method returns an empty list.
        If ListaSumario.Count = 0 Then ListaSumario.Add(-1)

        ' The join to TempoTipoFaltum is a LEFT join, so links without a matching time row still
        ' appear with null time columns. The inner joins to the summary, distribution and module
        ' drop links whose summary cannot be joined.
        Dim sqlRecuperados As String = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva, EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao, EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario, EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta, ProfessorSumario.Columns.DataSumario, TempoTipoFaltum.Columns.Fk_TipoFalta, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " AS Pk_TempoTipoFalta ", TempoTipoFaltum.TempoColumn.QualifiedName, ProfessorSumario.Columns.Fk_DistribuicaoModulo, ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo, ModuloCurricular.Columns.Designacao, TempoTipoFaltum.HoraInicioColumn.QualifiedName & " " & TempoTipoFaltum.Columns.HoraInicio, TempoTipoFaltum.HoraTermoColumn.QualifiedName & " " & TempoTipoFaltum.Columns.HoraTermo) _
            .From(EstatutoAlunoSumarioRecupera.Schema).LeftOuterJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn) _
            .InnerJoin(ProfessorSumario.Pk_ProfessorSumarioColumn, EstatutoAlunoSumarioRecupera.Fk_SumarioColumn) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
            .BuildSqlStatement

        sqlRecuperados &= "Where ( " & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaSumario, "") & ") "

        Dim dt As DataTable = SQL.Q([Shared].BdItem.Principal, sqlRecuperados, SQL.EmptyParam)

        For Each r As DataRow In dt.Rows
            Dim FK_TempoTipoFalta As Integer = DataRows.Try(r, "Pk_TempoTipoFalta", 0)
            ' A row with no time (null reads as 0) is skipped unless its Pk_TempoTipoFalta is -1.
            ' For example, Tempo null with key 15 is skipped, while Tempo null with key -1 is
            ' kept.
            If DataRows.Try(r, "Tempo", 0) = 0 AndAlso Not FK_TempoTipoFalta = -1 Then Continue For
            Dim sTempoFalta As String = utilSrvc.TryGetValue(r("Tempo"), "0")
            Dim sDataSum As String = utilSrvc.TryGetValue(r("DataSumario"), "")
            Dim FK_Sumario As Integer = utilSrvc.TryGetValue(r("FK_Sumario"), 0)
            Dim FKModuloCurricular As Integer = utilSrvc.TryGetValue(r("PK_ModuloCurricular"), 0)
            Dim sCodModCur As String = utilSrvc.TryGetValue(r("Codigo"), "")
            Dim sDescModCur As String = utilSrvc.TryGetValue(r("Designacao"), "")
            Dim FK_DistrMod As Integer = utilSrvc.TryGetValue(r("Fk_DistribuicaoModulo"), 0)
            Dim IsFaltaPara As Boolean = False
            Dim IsMedidaCorretiva As Boolean = True
            Dim FKTipoFalta As Integer = DataRows.Try(r, "Fk_TipoFalta", 0)
            ' Kept rows with key -1 and no absence type are reported as Justificada.
            If FKTipoFalta = 0 AndAlso FK_TempoTipoFalta = -1 Then
                FKTipoFalta = TipoFaltaEnum.Justificada
            End If
            ' Missing start and end hours fall back to "00:00".
            Dim TipoFaltaHoraInicio As String = DataRows.Try(Of String)(r, TempoTipoFaltum.Columns.HoraInicio, "00:00")
            Dim TipoFaltaHoraFim As String = DataRows.Try(Of String)(r, TempoTipoFaltum.Columns.HoraTermo, "00:00")

            ' Both header keys in the DTO are 0 here. CInt on Fk_LinhaMatriculaFalta throws if
            ' that column is null.
            list.Add(New DTOMedidasCorretRecupSumariosFaltas(0, 0, FK_Sumario, FK_DistrMod, FKModuloCurricular, sCodModCur, sDescModCur, UtilService.CDateMinha(sDataSum).ToShortDateString, "", CInt(r("Fk_LinhaMatriculaFalta")), FK_TempoTipoFalta, FKTipoFalta, sTempoFalta, True, TipoFaltaHoraInicio, TipoFaltaHoraFim, DataRows.Try(Of Date)(r, "DataSumario", #1/1/1900#).Date, 0))
        Next

        Return list
    End Function


End Class
End Namespace
