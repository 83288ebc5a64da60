' Repairs and extends curricular data in the Principal database through raw SQL and data objects.
' StartCorrecaoUFCDsDuplicadasDistribuicao finds duplicated module distributions. It moves grades
' and summaries from the weaker duplicate to the kept one through RetificaDistribuicoes, deletes
' the duplicate with ApagaRegistoDistribuicaoModulo and logs each merge.
' GetCursosSemDistribuicao3Anos picks courses whose classes lack curricular offers and packs a
' base class and a target class into each DTO, and UpdateDistribuicaoEmFalta3Anos then reads that
' DTO to copy offers, shifts and module distributions onto the target.
' ReplicaConfiguracoesNosDadosExtraTurmas rewrites each class's JSON extra data from the school
' configuration in parallel and sends the changed rows as one batch.
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.[Shared]
Imports ServiceStack.Text
Imports ServiceStack
Imports SubSonic
Imports System.Collections.Concurrent
Imports BriteRix.DataStructRegular

Namespace DAL
''' <summary>
''' Has no fields, so every method works only on its arguments and on what it reads from the
''' database.
''' </summary>
Public Class AuxiliosServiceNew

    ''' <summary>
    ''' Merges duplicated module distributions. A group is the same offer, module and number,
    ''' together with class, hours, shift, code and school year, appearing more than once. Each
    ''' group yields at most one merge per run, so a group with three duplicates keeps one extra
    ''' until the method is run again.
    ''' </summary>
    Public Sub StartCorrecaoUFCDsDuplicadasDistribuicao(EnderecoIP As String, UtilizadorLog As String)

        Dim Log As New LogService
        ' Used both as the kind of log entry and as the user name passed to the Save calls in
        ' RetificaDistribuicoes.
        Dim LogDescritivo As String = "FOI ALTERADO AUXILIO APAGA DISTRIBUICOES - SITE"

        ' CargaHorariaTempos is filtered on each row before grouping, while CargaHoraria is tested
        ' in HAVING on the grouped value; together they leave out distributions with zero hours.
        Dim StrSQL As String = "SELECT M_DistribuicaoModulo.FK_OfertaCurricular, M_DistribuicaoModulo.FK_ModuloCurricular, M_DistribuicaoModulo.Numero, "
        StrSQL += "M_OfertaCurricular.FK_Turma, COUNT(M_DistribuicaoModulo.FK_ModuloCurricular) AS Total, "
        StrSQL += "M_DistribuicaoModulo.CargaHoraria, PK_OfertaTurno, Codigo, AnoLectivo "
        StrSQL += "FROM M_DistribuicaoModulo INNER JOIN "
        StrSQL += "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        StrSQL += "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        StrSQL += "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        StrSQL += "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular "
        StrSQL += "WHERE (M_DistribuicaoModulo.CargaHorariaTempos <> 0) "
        StrSQL += "GROUP BY M_DistribuicaoModulo.FK_OfertaCurricular, M_DistribuicaoModulo.FK_ModuloCurricular, M_DistribuicaoModulo.Numero, "
        StrSQL += "M_OfertaCurricular.FK_Turma, M_DistribuicaoModulo.CargaHoraria, PK_OfertaTurno, Codigo, AnoLectivo "
        StrSQL += "HAVING (COUNT(M_DistribuicaoModulo.FK_ModuloCurricular) > 1) and (M_DistribuicaoModulo.CargaHoraria<>0) "

        Dim DT As DataTable = SQL.Q(BdItem.Principal, StrSQL, SQL.EmptyParam)

        For Each r As DataRow In DT.Rows

            Dim FKOfertaCurricular As Integer = r.Try("FK_OfertaCurricular", 0)
            Dim FKModuloCurricular As Integer = r.Try("FK_ModuloCurricular", 0)

            ' The inner join lists only distributions that own at least one enrolment line, so a
            ' distribution with no lines is never kept or removed. The highest maximum grade comes
            ' first, and on a tie the older ModifiedOn wins, so row 0 is the one kept. Example:
            ' with 500 at a maximum grade of 14 and 501 at 0, 500 is kept and 501 is merged into
            ' it.
            Dim Sql2 As String = "SELECT M_DistribuicaoModulo.PK_DistribuicaoModulo, MAX(M_LinhaMatriculaModulo.Nota) AS NotaMax "
            Sql2 += "FROM M_DistribuicaoModulo INNER JOIN "
            Sql2 += "M_LinhaMatriculaModulo ON M_DistribuicaoModulo.PK_DistribuicaoModulo = M_LinhaMatriculaModulo.FK_DistribuicaoModulo "
            Sql2 += "WHERE (M_DistribuicaoModulo.FK_OfertaCurricular=@FKOferta) and (M_DistribuicaoModulo.FK_ModuloCurricular=@FKModulo) and (M_DistribuicaoModulo.Numero=@Numero) "
            Sql2 += "GROUP BY M_DistribuicaoModulo.PK_DistribuicaoModulo, M_DistribuicaoModulo.ModifiedOn "
            Sql2 += "ORDER BY NotaMax DESC, M_DistribuicaoModulo.ModifiedOn ASC"

            Dim DT2 As DataTable = SQL.Q(BdItem.Principal, Sql2, SQL.Parameter("FKOferta", FKOfertaCurricular), SQL.Parameter("FKModulo", FKModuloCurricular), SQL.Parameter("Numero", r.Try("Numero", 0)))

            ' Nothing to merge when at most one distribution has lines.
            If DT2.Rows.Count < 2 Then Continue For

            Dim FKDistribuicao1 As Integer = DT2.Rows(0).Item("PK_DistribuicaoModulo")

            Dim FKDistribuicao2 As Integer = DT2.Rows(1).Item("PK_DistribuicaoModulo")

            ' Must run before the delete. ApagaRegistoDistribuicaoModulo removes every line still
            ' pointing at FKDistribuicao2, so grades not moved or copied first would be lost, and
            ' summaries would keep pointing at a deleted distribution.
            RetificaDistribuicoes(FKDistribuicao1, FKDistribuicao2, LogDescritivo)

            ApagaRegistoDistribuicaoModulo(FKDistribuicao2)


            ' Records which key was merged into which, and that the merged one was removed;
            ' FKDistribuicao2 is also passed as the record key.
            Dim LogFinal As String = "Alterou PK_DistribuicaoModulo_Errado:" & FKDistribuicao2 & "; para PK_DistribuicaoModulo_Certo:" & FKDistribuicao1 & "; apagou PK_DistribuicaoModulo:" & FKDistribuicao2 & ""
            Log.SaveLog(LogDescritivo,
                        EnderecoIP,
                        LogFinal, "",
                        Nothing,
                        UtilizadorLog, FKDistribuicao2)

        Next

    End Sub

    ''' <summary>
    ''' Carries grades and summaries from PKDistribuicaoErrada to PKDistribuicaoCorreta and leaves
    ''' ungraded lines behind for the later delete. Both line sets are snapshots read once before
    ''' the loop. Example: the wrong distribution has enrolment A graded 14, B graded 12 and C
    ''' ungraded, and the correct one has only A, ungraded. A's 14 and its date are copied onto A's
    ''' correct line, B's line is moved across, and C's line stays to be deleted.
    ''' </summary>
    Private Sub RetificaDistribuicoes(PKDistribuicaoCorreta As Integer, PKDistribuicaoErrada As Integer, Log As String)

        Dim StrSQL As String = ""

        Dim DT_LinhaDistribuicaoErrada As New DataTable
        Dim DT_LinhaDistribuicaoCorreta As New DataTable


        StrSQL = "SELECT * FROM M_LinhaMatriculaModulo WHERE (FK_DistribuicaoModulo = @PKDistribuicaoErrada)"
        DT_LinhaDistribuicaoErrada = SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoErrada", PKDistribuicaoErrada))

        StrSQL = "SELECT * FROM M_LinhaMatriculaModulo WHERE (FK_DistribuicaoModulo = @PKDistribuicaoCorreta)"
        DT_LinhaDistribuicaoCorreta = SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoCorreta", PKDistribuicaoCorreta))

        Dim DT_Sumarios As DataTable

        ' Only graded lines are carried over; a Nota of 0 counts as no grade.
        For Each RowErrada As DataRow In DT_LinhaDistribuicaoErrada.Select("Nota <> 0")

            ' If an enrolment has no line at all under the correct distribution, its graded line is
            ' moved there. If its line there already has a grade, nothing is copied and
            ' ApagaRegistoDistribuicaoModulo later deletes that line with the rest.
            If DT_LinhaDistribuicaoCorreta.Select("FK_LinhaMatricula = " & RowErrada.Try("FK_LinhaMatricula", 0) & " AND Nota = 0 ").Length = 0 Then
                If DT_LinhaDistribuicaoCorreta.Select("FK_LinhaMatricula = " & RowErrada.Try("FK_LinhaMatricula", 0)).Length = 0 Then
                    StrSQL = "UPDATE M_LinhaMatriculaModulo SET FK_DistribuicaoModulo = @PKDistribuicaoCorreta WHERE (Pk_LinhaMatriculaModulo = @PKLinha)"
                    SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoCorreta", PKDistribuicaoCorreta), SQL.Parameter("PKLinha", RowErrada.Try("Pk_LinhaMatriculaModulo", 0)))
                End If
                Continue For
            End If

            ' Copies the grade onto every ungraded line of the same enrolment under the correct
            ' distribution.
            For Each DistribuicaoCerta As DataRow In DT_LinhaDistribuicaoCorreta.Select("FK_LinhaMatricula = " & RowErrada.Try("FK_LinhaMatricula", 0) & " AND Nota = 0 ")

                Dim FKLinhaMatriculaErrada As Integer = DistribuicaoCerta.Try("Pk_LinhaMatriculaModulo", 0)

                ' Key 0 is how this file creates new records, as with New OfertaCurricular(0), so
                ' loading with 0 would not reach an existing line.
                If FKLinhaMatriculaErrada = 0 Then
                    Continue For
                End If

                Dim Distribuicao = New LinhaMatriculaModulo(FKLinhaMatriculaErrada)
                Distribuicao.Nota = RowErrada.Try("Nota", 0.0)
                ' A missing grade date falls back to the default given in the call, and only the
                ' date part is stored.
                Distribuicao.DataNota = RowErrada.Try("DataNota", New DateTime(1900, 1, 1)).Date
                Distribuicao.Save(Log)

            Next

        Next

        ' Summaries are repointed after the grades so that none stay attached to the distribution
        ' that is deleted next.
        StrSQL = "SELECT PK_ProfessorSumario FROM P_ProfessorSumario WHERE (FK_DistribuicaoModulo = @PKDistribuicaoErrada)"
        DT_Sumarios = SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoErrada", PKDistribuicaoErrada))

        For Each Sumario As DataRow In DT_Sumarios.Rows

            Dim SumarioOBJ As New ProfessorSumario(Sumario.Try("PK_ProfessorSumario", 0))

            ' IsNew means the key did not load an existing summary, so that object is left
            ' unsaved.
            If SumarioOBJ.IsNew Then Continue For

            SumarioOBJ.Fk_DistribuicaoModulo = PKDistribuicaoCorreta
            SumarioOBJ.Save(Log)

        Next

    End Sub

    ''' <summary>
    ''' Deletes the enrolment lines before the distribution row, so no line is left referring to a
    ''' removed distribution. The ungraded and superseded lines that RetificaDistribuicoes leaves
    ''' behind are removed here.
    ''' </summary>
    Private Sub ApagaRegistoDistribuicaoModulo(PKDistribuicaoModulo As Integer)

        Dim StrSQL As String = ""

        StrSQL = "DELETE FROM M_LinhaMatriculaModulo WHERE (FK_DistribuicaoModulo = @PKDistribuicaoModulo)"
        SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoModulo", PKDistribuicaoModulo))

        StrSQL = "DELETE FROM M_DistribuicaoModulo WHERE (PK_DistribuicaoModulo = @PKDistribuicaoModulo)"
        SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("PKDistribuicaoModulo", PKDistribuicaoModulo))

    End Sub

    ''' <summary>
    ''' Row shape for ReplicaConfiguracoesNosDadosExtraTurmas. The selected column names match these
    ''' properties for ExecuteTypedList, and each instance is handled by only one parallel
    ''' iteration.
    ''' </summary>
    Private Class DadosExtraTurma

        Property PK_Turma As Integer
        Property DadosExtra As String

        ''' <summary>
        ''' Returns an empty dictionary when the JSON yields nothing, so callers can add keys
        ''' without a null check.
        ''' </summary>
        Function Decode() As Dictionary(Of String, String)
            Dim dic = DadosExtra.FromJson(Of Dictionary(Of String, String))()
            If dic Is Nothing Then dic = New Dictionary(Of String, String)
            Return dic
        End Function

        Sub SetNewDadosExtra(config As Dictionary(Of String, String))
            DadosExtra = config.ToJson()
        End Sub

        Function GetUpdateString() As String
            ' DadosExtra and PK_Turma are written into the text, while @pUser and @pDate stay as
            ' parameters that the batch in ReplicaConfiguracoesNosDadosExtraTurmas supplies once
            ' for all statements.
            Return $"UPDATE {Tables.Turma} SET {Turma.Columns.DadosExtra} = '{DadosExtra.EscapeToSql()}', {Turma.Columns.ModifiedBy} = @pUser, {Turma.Columns.ModifiedOn} = @pDate WHERE {Turma.Columns.Pk_Turma} = {PK_Turma}"
        End Function

    End Class

    ''' <summary>
    ''' Returns courses where fewer than three of their classes hold curricular offers and a class
    ''' with offers is followed by a class to fill. The base class key travels in FK_Curso and the
    ''' target class key in NumeroOfertaCurso, which is what UpdateDistribuicaoEmFalta3Anos reads.
    ''' </summary>
    Function GetCursosSemDistribuicao3Anos(AnoLetivo As Integer, IDEscola As Integer, ConfAnoCurricular123 As Boolean) As List(Of DTOCursosOferecidos)

        Dim Lst As New List(Of DTOCursosOferecidos)

        Dim CursoServico As New CursoService


        Dim LstCursos As List(Of DTOCursosOferecidos) = CursoServico.PreencheCursosDisponiveis(AnoLetivo, IDEscola, 2, ConfAnoCurricular123)

        For Each r As DTOCursosOferecidos In LstCursos

            Dim StrSQL As String = "SELECT DISTINCT FK_Turma "
            StrSQL += "FROM M_OfertaCurricular "
            StrSQL += "WHERE (FK_Turma IN (" & r.PK_Turma1 & ", " & r.PK_Turma2 & ", " & r.PK_Turma3 & ")) "
            StrSQL += "ORDER BY FK_Turma DESC"

            Dim DT As DataTable = SQL.Q(BdItem.Principal, StrSQL, SQL.EmptyParam)

            ' With three rows every class already has offers, so the course is not returned.
            If DT.Rows.Count < 3 Then

                Dim FKTurma As Integer = 0
                Dim FKTurmaSeguinte As Integer = 0

                ' Rows come in descending key order and the first match on class 1 or class 2
                ' wins; a row for class 3 alone never matches. Example: with classes 101, 102 and
                ' 103 and offers only for 101 and 102, the rows are 102 then 101, so 102 is the
                ' base and 103 the target. With offers only for 101, the target is 102.
                For Each r2 As DataRow In DT.Rows

                    Dim FKTurmaBD As Integer = r2.Try("FK_Turma", 0)

                    If r.PK_Turma1 = FKTurmaBD Then

                        FKTurma = r.PK_Turma1
                        FKTurmaSeguinte = r.PK_Turma2
                        Exit For

                    ElseIf r.PK_Turma2 = FKTurmaBD Then

                        FKTurma = r.PK_Turma2
                        FKTurmaSeguinte = r.PK_Turma3
                        Exit For

                    End If

                Next

                ' Skips courses where no base was found or where the following class key is 0.
                If FKTurma = 0 OrElse FKTurmaSeguinte = 0 Then Continue For

                r.FK_Curso = FKTurma
                r.NumeroOfertaCurso = FKTurmaSeguinte
                Lst.Add(r)

            End If

        Next

        Return Lst

    End Function

    ''' <summary>
    ''' Copies the base class's offers onto the target class: one new offer per base offer, each
    ''' with a single shift numbered 1 and a copy of every module distribution, with hours left at
    ''' zero. Each base offer's matrix is mapped to that matrix's curricular distribution for the
    ''' target year, and offers without one are skipped.
    ''' </summary>
    Sub UpdateDistribuicaoEmFalta3Anos(r As DTOCursosOferecidos, UtilizadorLOG As String)

        Dim FKTurmaBase As Integer = r.FK_Curso
        Dim FKTurmaCursar As Integer = r.NumeroOfertaCurso

        If FKTurmaBase = 0 Then Exit Sub

        Dim Turma As New Turma(FKTurmaBase)

        Dim AnoCurricularParaDistribuicao As Integer = 3
        ' The target curricular year is 2 when the base class is in 10º ano, otherwise 3.
        If Turma.Fk_Ano = Ano._10ºAno Then AnoCurricularParaDistribuicao = 2

        Dim StrSQL As String = "SELECT M_OfertaCurricular.PK_OfertaCurricular, M_OfertaCurricular.Ordem, C_DistribuicaoCurricular.FK_MatrizCurricular "
        StrSQL += "FROM M_OfertaCurricular INNER JOIN "
        StrSQL += "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
        StrSQL += "WHERE (M_OfertaCurricular.FK_Turma = @FKTurmaBase) "
        StrSQL += "ORDER BY M_OfertaCurricular.Ordem"

        Dim DTOfertaCurricularBase As DataTable = SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("FKTurmaBase", FKTurmaBase))

        ' Returning here keeps the two key lists below non-empty for the IN clauses built from
        ' them.
        If DTOfertaCurricularBase.Rows.Count = 0 Then Exit Sub

        Dim LstPKOfertaCurricularBase As List(Of Integer) = DTOfertaCurricularBase.ColumnAsList("PK_OfertaCurricular")
        Dim LstFKMatrizCurricularBase As List(Of Integer) = DTOfertaCurricularBase.ColumnAsList("FK_MatrizCurricular")

        StrSQL = "SELECT PK_DistribuicaoCurricular, FK_MatrizCurricular "
        StrSQL += "FROM C_DistribuicaoCurricular "
        StrSQL += "WHERE (FK_MatrizCurricular IN " & UtilService.BuildIN(LstFKMatrizCurricularBase, "") & ") AND (Ano = @Ano)"

        Dim DTDistribuicaoCurricular As DataTable = SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("Ano", AnoCurricularParaDistribuicao))

        StrSQL = "SELECT FK_OfertaCurricular, FK_ModuloCurricular, Numero "
        StrSQL += "FROM M_DistribuicaoModulo "
        StrSQL += "WHERE (FK_OfertaCurricular IN " & UtilService.BuildIN(LstPKOfertaCurricularBase, "") & ") "

        Dim DTDistribuicaoBase As DataTable = SQL.Q(BdItem.Principal, StrSQL, SQL.EmptyParam)

        For Each rOferta As DataRow In DTOfertaCurricularBase.Rows

            Dim FKMatrizCurricular As Integer = rOferta.Try("FK_MatrizCurricular", 0)

            ' If a matrix has several distributions for that year, the first row returned is used.
            Dim DistribuicaoRows() As DataRow = DTDistribuicaoCurricular.Select("FK_MatrizCurricular = " & FKMatrizCurricular & "")

            If DistribuicaoRows Is Nothing OrElse DistribuicaoRows.Count = 0 Then
                Continue For
            End If

            Dim FKDistribuicaoCurricular As Integer = DistribuicaoRows(0).Try("PK_DistribuicaoCurricular", 0)

            Dim Oferta As New OfertaCurricular(0)
            Oferta.Fk_DistribuicaoCurricular = FKDistribuicaoCurricular
            Oferta.CargaHoraria = 0.0
            Oferta.Ordem = rOferta.Try("Ordem", 0)
            Oferta.NumMaxFaltInjustificadas = 0.0
            Oferta.Fk_Turma = FKTurmaCursar
            Oferta.Fk_Escola = 1
            Oferta.NumMaxFaltInjustificadas = 0.0

            ' Saved before the shift and the distributions, because both take the offer key read
            ' after Save.
            Oferta.Save(UtilizadorLOG)

            Dim OfertaTurno As New OfertaTurno(0)
            OfertaTurno.Fk_OfertaCurricular = Oferta.Pk_OfertaCurricular
            OfertaTurno.Numero = 1

            OfertaTurno.Save(UtilizadorLOG)

            ' Copies the module and number of each base distribution. Both hour fields are zero,
            ' so StartCorrecaoUFCDsDuplicadasDistribuicao does not pick up these copies while they
            ' stay zero.
            Dim DistribuicaoRowsBase() As DataRow = DTDistribuicaoBase.Select("FK_OfertaCurricular = " & rOferta.Try("PK_OfertaCurricular", 0) & "")

            For Each r1 As DataRow In DistribuicaoRowsBase

                Dim Distribuicao As New DistribuicaoModulo(0)
                Distribuicao.Fk_OfertaCurricular = Oferta.Pk_OfertaCurricular
                Distribuicao.Fk_ModuloCurricular = r1.Try("FK_ModuloCurricular", 0)
                Distribuicao.Ordem = 0
                Distribuicao.Numero = r1.Try("Numero", 0)
                Distribuicao.CargaHoraria = 0.0
                Distribuicao.CargaHorariaTempos = 0.0

                Distribuicao.Save(UtilizadorLOG)

            Next

        Next

    End Sub

    ''' <summary>
    ''' Lists disciplines or matrices whose CreatedBy holds the fixed tag and that are offered to a
    ''' class of the given school year, one row per discipline, matrix, course and module. The
    ''' module joins are outer, so a matrix without modules still appears with empty module columns.
    ''' PK_Turma is the lowest matching class key.
    ''' </summary>
    Function GetDisciplinasCriadasManualmente(AnoLetivo As Integer) As DataTable

        Dim StrSQL As String = "SELECT C_Disciplina.PK_Disciplina, C_Disciplina.NomeExtenso AS Disciplina, C_MatrizCurricular.PK_MatrizCurricular, C_Curso.Nome AS Curso, C_ModuloCurricular.PK_ModuloCurricular, "
        StrSQL += "C_ModuloCurricular.Numero AS NumeroModulo, C_ModuloCurricular.Codigo AS CodigoModulo, C_ModuloCurricular.Designacao AS Modulo, C_Curso.PK_Curso, Min(M_Turma.PK_Turma) AS PK_Turma "
        StrSQL += "FROM C_Disciplina INNER JOIN "
        StrSQL += "C_MatrizCurricular ON C_Disciplina.PK_Disciplina = C_MatrizCurricular.FK_Disciplina INNER JOIN "
        StrSQL += "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular INNER JOIN "
        StrSQL += "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso LEFT OUTER JOIN "
        StrSQL += "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular LEFT OUTER JOIN "
        StrSQL += "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular inner join "
        StrSQL += "m_ofertacurricular on C_DistribuicaoCurricular.pk_distribuicaocurricular = m_ofertacurricular.fk_distribuicaocurricular inner join "
        StrSQL += "m_turma on m_turma.pk_Turma = m_ofertacurricular.FK_Turma "
        StrSQL += "WHERE ((C_Disciplina.CreatedBy = 'AUXILIO INOVAR CRIA DISCIPLINA') OR (C_MatrizCurricular.CreatedBy = 'AUXILIO INOVAR CRIA DISCIPLINA')) and (m_Turma.AnoLectivo = @AnoLetivo) "
        StrSQL += "GROUP BY C_Disciplina.PK_Disciplina, C_Disciplina.NomeExtenso, C_MatrizCurricular.PK_MatrizCurricular, C_Curso.Nome, C_ModuloCurricular.PK_ModuloCurricular, "
        StrSQL += "C_ModuloCurricular.Numero, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, C_Curso.PK_Curso"

        Return SQL.Q(BdItem.Principal, StrSQL, SQL.Parameter("AnoLetivo", AnoLetivo))

    End Function

    ''' <summary>
    ''' Pushes the school configuration into the ConfigAlunos and ConfigSumarios entries of every
    ''' class's extra data, and updates only the classes where a tracked value differs.
    ''' </summary>
    Public Sub ReplicaConfiguracoesNosDadosExtraTurmas(user As String, ip As String)

        ' select
        Dim dadosExtraTurmas = DB.Select(Turma.Columns.Pk_Turma, Turma.Columns.DadosExtra).From(Turma.Schema).ExecuteTypedList(Of DadosExtraTurma)()
        If dadosExtraTurmas Is Nothing OrElse Not dadosExtraTurmas.Any Then Return

        ' values only once
        Dim config As Configuracao = New Configuracao(Configuracao.Columns.Fk_Escola, 1)
        ' A ConcurrentBag is used because Parallel.ForEach adds from several threads, so the order
        ' of statements in the batch is not fixed.
        Dim lstUpdates As New ConcurrentBag(Of String)
        Dim chaveAlunos As String = "ConfigAlunos"
        Dim chaveSumarios As String = "ConfigSumarios"
        ' Days and minutes are summed into minutes; for example, 2 days and 30 minutes give 2910.
        Dim minutos As Integer = CInt(TimeSpan.FromDays(config.NumeroMaximoDiasParaFazerSumario).Add(TimeSpan.FromMinutes(config.NumeroMaximoMinutosParaFazerSumario)).TotalMinutes)
        ' A value of -1 leaves the degree of parallelism unlimited.
        Dim parallelSettings As New ParallelOptions With {
            .MaxDegreeOfParallelism = -1
        }

        ' process
        Parallel.ForEach(dadosExtraTurmas, parallelSettings, Sub(t)

                                                                 Dim dic = t.Decode()
                                                                 Dim alterou = False

                                                                 Dim configAl As New ConfigTurmaAluno
                                                                 ' A missing key leaves a default ConfigTurmaAluno
                                                                 ' and does not by itself mark a change. An entry
                                                                 ' that fails to parse is replaced, and that does
                                                                 ' mark one.
                                                                 If (dic.ContainsKey(chaveAlunos)) Then
                                                                     configAl = dic.Item(chaveAlunos).FromJson(Of ConfigTurmaAluno)()
                                                                     If configAl Is Nothing Then
                                                                         configAl = New ConfigTurmaAluno With {
                                                                             .DTEditaIdent = True
                                                                         }
                                                                         alterou = True
                                                                     End If
                                                                 End If
                                                                 ' Unset nullable settings count as False. The check
                                                                 ' runs before the assignment, so it compares against
                                                                 ' the old value.
                                                                 alterou = alterou OrElse (configAl.DTEditaFaltas <> (config.DTPodeApagarFaltasHasValue AndAlso config.DTPodeApagarFaltas))
                                                                 configAl.DTEditaFaltas = config.DTPodeApagarFaltasHasValue AndAlso config.DTPodeApagarFaltas
                                                                 dic.Item(chaveAlunos) = configAl.ToJson()

                                                                 Dim configSu As New ConfigTurmaSumario
                                                                 If (dic.ContainsKey(chaveSumarios)) Then
                                                                     configSu = dic.Item(chaveSumarios).FromJson(Of ConfigTurmaSumario)()
                                                                     If configSu Is Nothing Then
                                                                         configSu = New ConfigTurmaSumario
                                                                         alterou = True
                                                                     End If
                                                                 End If
                                                                 ' A change is flagged if any of the four minute
                                                                 ' fields differs from minutos (2910 in the example
                                                                 ' above), or if the IP-range flag differs from the
                                                                 ' school setting.
                                                                 alterou = alterou OrElse Not {configSu.NumMinutos, configSu.NumMinutosFazerSumario, configSu.NumMinutosFazerSumarioAntesDoTempo, configSu.NumMinutosFaltas}.All(Function(x) x = minutos) OrElse (configSu.ValidaIpsExternos <> (config.UsarGamaIPsHasValue AndAlso config.UsarGamaIPs))
                                                                 alterou = alterou OrElse (configSu.SumarioRestritoAoHorario <> (config.SumariosPeloHorarioHasValue AndAlso config.SumariosPeloHorario))
                                                                 alterou = alterou OrElse (configSu.SumarioNaoLectivoRestritoAoHorario <> (config.SumariosPeloHorarioHasValue AndAlso config.SumariosPeloHorario))
                                                                 configSu.NumMinutos = minutos
                                                                 configSu.NumMinutosFazerSumario = minutos
                                                                 configSu.NumMinutosFazerSumarioAntesDoTempo = minutos
                                                                 configSu.NumMinutosFaltas = minutos
                                                                 configSu.ValidaIpsExternos = config.UsarGamaIPsHasValue AndAlso config.UsarGamaIPs
                                                                 configSu.SumarioRestritoAoHorario = config.SumariosPeloHorarioHasValue AndAlso config.SumariosPeloHorario
                                                                 configSu.SumarioNaoLectivoRestritoAoHorario = config.SumariosPeloHorarioHasValue AndAlso config.SumariosPeloHorario
                                                                 ' These fixed values do not affect alterou. If only they
                                                                 ' differ, no update is written for the class.
                                                                 configSu.CalculaAulasPelosSumarios = False
                                                                 configSu.CalcularFaltasCEFPorCurso = False
                                                                 configSu.MarcarSumariosPontualidadePorBloco = False
                                                                 configSu.MinutosTempoLectivo = 0
                                                                 configSu.NumMinutosFazerSumarioPontualidade = 0
                                                                 configSu.PermitirRealizacaoSumarioPontualidadeForaDoAlcance = False
                                                                 configSu.PermitirSumariosSemNumeracao = False
                                                                 configSu.RecuperacaoFaltasContaParaLimites = False
                                                                 dic.Item(chaveSumarios) = configSu.ToJson()

                                                                 ' The dictionary already holds the new JSON, but it
                                                                 ' is written back and queued only when a tracked
                                                                 ' value changed, so unchanged classes get no update.
                                                                 If alterou Then
                                                                     t.SetNewDadosExtra(dic)
                                                                     lstUpdates.Add(t.GetUpdateString)
                                                                 End If

                                                             End Sub)

        ' updates
        If lstUpdates.Any Then
            ' One audit user is built for the whole batch, cut to the ModifiedBy column length.
            Dim usermod = UtilService.BuildBySubSonic($"{user}_(aux_configs)", ip, Turma.ModifiedByColumn.MaxLength)
            ' All queued statements run as one batch joined with semicolons and share the @pUser
            ' and @pDate parameters, so every updated class gets the same user and timestamp.
            SQL.X(BdItem.Principal, String.Join(";", lstUpdates), New SqlClient.SqlParameter("pUser", usermod), New SqlClient.SqlParameter("pDate", Now))
        End If

    End Sub

End Class
End Namespace
