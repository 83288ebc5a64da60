Imports SubSonic
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports GalmelioMais.Core
Imports BriteRix.DAL
Imports SisoDb

Partial Public Class Actualizacoes_Funcoes

#Region "Módulos"

    ''' <summary>
    ''' This method works on one matrix, IDMatriz. It exits at once on a zero matrix, and does
    ''' nothing when the reference module is already linked. Unless IgnoraNotasSumarios is set, it
    ''' also stops when any non-zero grade or any summary hangs off the matrix's distribution
    ''' modules. Otherwise it deletes every module-discipline row of the matrix, then its
    ''' distribution modules and their enrollment lines. Finally it re-creates the module list
    ''' chosen by IDCurso and IDMatriz. NomeCurso and NomeDisciplina are used only in the messages.
    ''' </summary>
    Public Shared Sub EliminaModulosErradosDisciplina_InsereCorrectos(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDMatriz As Integer, ByVal IDNovoModuloParaReferencia As Integer, ByVal NomeCurso As String, ByVal NomeDisciplina As String, ByVal VersaoWeb As Boolean, ByVal IgnoraNotasSumarios As Boolean)

        ' sSQL is reused for every statement in turn. Each new query starts with a plain
        ' assignment that replaces the previous text, and only then grows with &. No clause from
        ' an earlier check can leak into the next statement, so a reordering that skips that first
        ' assignment would merge two queries.
        Dim sSQL As String = ""
        ' dtCM holds the distribution module keys that are read just before the delete loop. It is
        ' filled at most once per call, and only on the correction path. It stays Nothing whenever
        ' the method returns early or finds the reference module already linked, so nothing
        ' outside that path may read it.
        Dim dtCM As DataTable
        ' dtNotas is assigned only when IgnoraNotasSumarios is False, and it is read only through
        ' Rows.Count. With the flag set, it is never assigned and nothing depends on it.
        Dim dtNotas As DataTable
        ' dtSumarios is assigned only after the grade check has found no graded lines. On every
        ' path that leaves at the grade message it is still Nothing, so it must not be read before
        ' the summary query has run.
        Dim dtSumarios As DataTable
        ' The two message variables are kept apart, and their texts differ only in the second
        ' line, Notas against Sumários. Each message therefore names the one dependency that
        ' stopped the step, and either can be reworded without touching the other.
        Dim sMsgNotas As String
        Dim sMsgSumarios As String
        ' The flag starts False and is set True in exactly one place. It links the correction
        ' block to the re-creation block, which sits outside the If that ran the deletes. Without
        ' the flag, the inserts would run even when the reference module was already linked.
        Dim bAvancaEliminacao As Boolean = False

        ' A zero matrix ID returns before any query, message or change, so callers can pass 0 when
        ' there is no matrix to correct.
        If IDMatriz = 0 Then Exit Sub

        ' This looks for a C_ModuloDisciplina row that already ties this matrix to
        ' IDNovoModuloParaReferencia. The correction runs only when no such row exists. If one or
        ' more rows exist, nothing below runs, bAvancaEliminacao stays False, and no module is
        ' deleted or inserted. If the caller passes a module that the re-creation below adds, a
        ' second run of this step changes nothing. Grouping by the primary key gives one row per
        ' key, and only the row count is read, so the grouping does not affect the outcome.
        sSQL = "SELECT PK_ModuloDisciplina " & _
        "FROM C_ModuloDisciplina " & _
        "WHERE (FK_MatrizCurricular = " & IDMatriz & ") AND (FK_ModuloCurricular = " & IDNovoModuloParaReferencia & ") " & _
        "GROUP BY PK_ModuloDisciplina"
        ' Q returns a DataTable and only its Rows.Count is read here. Zero rows is the only path
        ' into the correction.
        If GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam).Rows.Count = 0 Then


            ' With IgnoraNotasSumarios set to True, both dependency checks are skipped. The
            ' deletion goes ahead whether or not grades or summaries exist, and enrollment lines
            ' are deleted with whatever grade they hold.
            If Not IgnoraNotasSumarios Then
                ' The query walks from distribution module to curricular offer to curricular
                ' distribution to reach the matrix. It therefore counts enrollment lines from
                ' every offer built on this matrix, not from a single offer.
                sSQL = "SELECT M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo "
                ' Every join here is an INNER JOIN. A distribution module with no enrollment
                ' lines, or an offer with no distribution module, therefore yields no row. Only
                ' enrollment lines that truly hang off this matrix's distribution modules can
                ' block the step.
                sSQL = sSQL & "FROM M_DistribuicaoModulo INNER JOIN " & _
                "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN " & _
                "M_LinhaMatriculaModulo ON M_DistribuicaoModulo.PK_DistribuicaoModulo = M_LinhaMatriculaModulo.FK_DistribuicaoModulo INNER JOIN " & _
                "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
                ' Only a non-zero Nota blocks the step. Lines with Nota 0 pass and are deleted in
                ' the loop below. For example, a matrix whose enrollment lines all hold Nota 0
                ' returns no rows here and loses those lines. A NULL Nota also passes, because
                ' NULL <> 0 is not true in SQL.
                sSQL = sSQL & "WHERE (M_LinhaMatriculaModulo.Nota <> 0) AND (C_DistribuicaoCurricular.FK_MatrizCurricular = " & IDMatriz & ") "
                ' Grouping by the enrollment line key returns each matching line once, so
                ' Rows.Count equals the number of graded lines. For example, two lines holding
                ' Nota 12 and Nota 15 give a count of 2, and the If below treats that as True.
                sSQL = sSQL & "GROUP BY M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo"
                ' This query, like the other checks and the deletes in this method, runs on the
                ' default connection string of the SubSonic provider named by NomeProvider. That
                ' one argument chooses the database that is both checked and cleared.
                dtNotas = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

                ' Rows.Count is an Integer used as the If condition. VB treats any non-zero value
                ' as True, so a single matching line is enough to stop the step.
                If dtNotas.Rows.Count Then
                    ' The heading is the same text in both dependency messages. Someone reading
                    ' the log or the box tells the two cases apart only by the second line.
                    sMsgNotas = "Erro ao rectificar Módulos !"
                    ' NomeDisciplina and NomeCurso are placed in single quotes exactly as given,
                    ' with no check. VB string concatenation turns a Nothing string into an empty
                    ' one, so a missing name still builds the message and simply shows empty
                    ' quotes.
                    sMsgNotas &= vbCrLf & "Existem Notas a Módulos de '" & NomeDisciplina & "' do Curso de '" & NomeCurso & "'."
                    ' The text asks the user to contact technical support. This is the only place
                    ' the method hands the decision to a person; it does not retry or change
                    ' anything itself.
                    sMsgNotas &= vbCrLf & "Por favor entre em contacto com o Apoio Técnico."
                    ' This sentence tells the user the update carries on past this step. That
                    ' holds because Exit Sub returns normally with nothing changed, and the caller
                    ' continues.
                    sMsgNotas &= vbCrLf & vbCrLf & "A actualização irá continuar avançando este passo."

                    ' VersaoWeb sends the text to the update error log instead of MsgBox. A
                    ' message box needs an interactive desktop session and blocks the thread until
                    ' it is closed.
                    If VersaoWeb Then
                        ' The first argument is a fixed title, identical for the grade case and
                        ' the summary case. Log entries from this method share that title and
                        ' differ only in the body, which names the discipline and course. Nothing
                        ' on this path waits for user input.
                        ActualizacaoService.EscreveLogErro("Eliminar Modulos Errados Disciplina e Insere Correctos ", sMsgNotas)
                    Else
                        ' Information style presents the stop as a notice. After the box is closed
                        ' the step ends without changes and the update continues.
                        MsgBox(sMsgNotas, MsgBoxStyle.Information)
                    End If

                    ' Leaving here keeps bAvancaEliminacao False, so neither the deletes nor the
                    ' inserts run, and the summary check is not reached.
                    Exit Sub

                End If

                ' The summary check has no content filter. Any P_ProfessorSumario row attached to
                ' a distribution module of this matrix blocks the step, unlike the grade check,
                ' which ignores Nota 0.
                sSQL = "SELECT P_ProfessorSumario.PK_ProfessorSumario "
                ' The summary table is joined straight to the distribution module, and the chain
                ' then climbs through offer and curricular distribution to the matrix. As with the
                ' grade query, the inner joins mean only distribution modules that actually carry
                ' a summary are counted.
                sSQL = sSQL & "FROM M_DistribuicaoModulo INNER JOIN " & _
                "P_ProfessorSumario ON M_DistribuicaoModulo.PK_DistribuicaoModulo = P_ProfessorSumario.FK_DistribuicaoModulo INNER JOIN " & _
                "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN " & _
                "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
                ' The matrix is matched through C_DistribuicaoCurricular.FK_MatrizCurricular. The
                ' grade query and the key query before the delete loop use that same column, so
                ' all three statements agree on which distribution modules belong to the matrix.
                sSQL = sSQL & "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = " & IDMatriz & ") "
                ' Grouping by the summary key gives one row per summary. Only the count is read
                ' afterwards, so one summary and fifty summaries lead to the same early return.
                sSQL = sSQL & "GROUP BY P_ProfessorSumario.PK_ProfessorSumario"
                ' Only Rows.Count of this table is used, in the If below. Its single column of
                ' summary keys is never read, so adding columns to the SELECT would change nothing
                ' about the outcome.
                dtSumarios = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

                ' Summaries are checked only after grades have passed. When a matrix has both
                ' grades and summaries, the user sees only the grade message and learns of the
                ' summaries on a later run.
                If dtSumarios.Rows.Count Then
                    ' This message is assembled from the same four parts as the grade message. A
                    ' wording change in one should be mirrored in the other so the two stop
                    ' reasons still read alike.
                    sMsgSumarios = "Erro ao rectificar Módulos !"
                    sMsgSumarios &= vbCrLf & "Existem Sumários de '" & NomeDisciplina & "' do Curso de '" & NomeCurso & "'."
                    ' As in the grade message, the user is sent to technical support. The method
                    ' itself does not remove or move summaries.
                    sMsgSumarios &= vbCrLf & "Por favor entre em contacto com o Apoio Técnico."
                    ' The closing sentence is the same as in the grade message. It holds here too
                    ' because the Exit Sub below returns normally with nothing changed.
                    sMsgSumarios &= vbCrLf & vbCrLf & "A actualização irá continuar avançando este passo."

                    ' VersaoWeb chooses the output channel exactly as it does in the grade case.
                    ' The flag has no other effect anywhere in this method.
                    If VersaoWeb Then
                        ' Logging and then returning leave every module-discipline row,
                        ' distribution module and enrollment line as it was. A later run, after
                        ' the summaries are gone or with IgnoraNotasSumarios set, can still
                        ' perform the whole correction.
                        ActualizacaoService.EscreveLogErro("Eliminar Modulos Errados Disciplina e Insere Correctos ", sMsgSumarios)
                    Else
                        ' In the desktop path the Exit Sub below runs only after the user closes
                        ' this box. The update therefore pauses on this step until then.
                        MsgBox(sMsgSumarios, MsgBoxStyle.Information)
                    End If

                    ' As with grades, returning here leaves every row in place and the flag False.
                    Exit Sub

                End If

            End If

            ' This flag is set only after the reference check found nothing and both dependency
            ' checks passed or were skipped. The re-creation block tests it, so modules are never
            ' inserted without the old set having been deleted first.
            bAvancaEliminacao = True

            ' This removes every module-discipline row of the matrix, not only the wrong ones.
            ' Each branch below must therefore re-create the full module list for its matrix,
            ' including modules that were already right.
            sSQL = "DELETE FROM C_ModuloDisciplina WHERE (FK_MatrizCurricular = " & IDMatriz & ")"
            ' DataService here is SubSonic.DataService, reached through the Imports line, so it
            ' names the same provider as the queries. No value from this call is read. A matrix
            ' with no module-discipline rows simply deletes nothing, and the method carries on to
            ' the distribution modules.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

            ' The distribution modules are read into dtCM before any of them is deleted, so the
            ' loop works from a fixed list of keys. This query does not join enrollment lines, so
            ' distribution modules with no lines are included and deleted too.
            sSQL = "SELECT M_DistribuicaoModulo.PK_DistribuicaoModulo "
            ' The chain runs from offer to curricular distribution to distribution module. It
            ' picks up every distribution module of every offer built on this matrix, the same set
            ' the grade and summary checks inspected just before.
            sSQL = sSQL & "FROM M_OfertaCurricular INNER JOIN " & _
            "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN " & _
            "M_DistribuicaoModulo ON M_OfertaCurricular.PK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular "
            ' Unlike the checks above, this query has no GROUP BY. The loop deletes by key, so if
            ' a key ever appeared twice, the second pair of deletes would match no rows and change
            ' nothing.
            sSQL = sSQL & "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = " & IDMatriz & ") "
            ' An empty result skips the loop, but the module-discipline rows deleted above stay
            ' deleted, and the re-creation below still runs.
            dtCM = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

            ' The loop walks an in-memory DataTable, so deleting database rows inside it does not
            ' disturb the iteration. The method opens no transaction. Each delete stands on its
            ' own: an exception partway through leaves already-deleted rows gone and the remaining
            ' rows in place.
            For Each drCM As DataRow In dtCM.Rows

                ' Enrollment lines point at their distribution module through
                ' FK_DistribuicaoModulo, so they are deleted before the parent. The reverse order
                ' would leave lines pointing at a deleted row, or be refused wherever a foreign
                ' key constraint enforces that link.
                sSQL = "DELETE FROM M_LinhaMatriculaModulo WHERE (FK_DistribuicaoModulo = " & CInt(drCM("PK_DistribuicaoModulo")) & ")"
                ' The key goes through CInt before it is concatenated, so the statement carries it
                ' as an integer literal. For a distribution module with no enrollment lines this
                ' delete matches nothing, and the parent delete still follows.
                GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

                ' Each distribution module is deleted by its own key, costing two statements per
                ' row. A matrix with 3 distribution modules issues 6 delete statements in this
                ' loop.
                sSQL = "DELETE FROM M_DistribuicaoModulo WHERE (PK_DistribuicaoModulo = " & CInt(drCM("PK_DistribuicaoModulo")) & ")"
                ' After the loop, the offers of this matrix hold none of the distribution modules
                ' that were read into dtCM. This method adds none back itself. The block below
                ' only calls InsereModuloComMatriz and CriaNovoModuloCurricular.
                GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

            Next

        End If

        ' This flag is False here only when the reference module was already linked. The early
        ' exits above return before reaching this point.
        If bAvancaEliminacao = True Then

            ' The caller must pass a course and matrix pair that matches a branch here. By this
            ' point every module-discipline row of the matrix has already been deleted. A pair
            ' with no matching Case falls through Select Case and nothing is re-created.
            Select Case IDCurso
                ' Course 5169 resolves its matrix through literal inner cases. The outer Select
                ' runs exactly one course branch per call, so code created or inserted in another
                ' branch never runs in the same call.
                Case 5169
                    ' Course 5169 handles only matrices 279 and 280. Any other IDMatriz for this
                    ' course ends the call with its module-discipline rows already deleted and
                    ' nothing inserted.
                    Select Case IDMatriz
                        ' In literal-matrix cases, the first argument of every call repeats the
                        ' Case value, so it always equals IDMatriz. Moving a block to another
                        ' matrix means changing the Case and every call together.
                        Case 279
                            ' Each call passes the matrix, a running number (1 to 6 here), the
                            ' hours as a total via Geral.TipoDuracao.Total, and a module ID
                            ' resolved from its internal code by DaIDModuloPeloCodigoInterno. This
                            ' block gives matrix 279 six modules of 36 hours each, 216 hours in
                            ' all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            ' In this block, position n takes code 4324 + n. For example, position
                            ' 2 takes 4326 and position 6 takes 4330. Keep that pairing in step if
                            ' a module is added or removed in the middle of the list.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            ' Position 6, code 4330, closes the 216-hour list. No Exit Select is
                            ' needed: a VB Case block ends at the next Case and never falls
                            ' through into it.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(279, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        ' Matrix 280 takes the set with internal codes 4331 to 4336 at 36 hours
                        ' each, 216 hours in all. The same set recurs as the second matrix of many
                        ' courses below, while 4325 to 4330 fill the first.
                        Case 280
                            ' Hours and positions here match matrix 279 exactly, and only the
                            ' codes differ: position n takes 4330 + n, so position 1 is 4331 and
                            ' position 6 is 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(280, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select


                ' Course 5171 has no inner Select on IDMatriz. Its six calls write to matrix 298
                ' whatever IDMatriz is, while the deletes above acted on IDMatriz. A caller must
                ' pass 298 for the cleared matrix to be the one refilled. With any other matrix,
                ' that matrix stays empty and matrix 298 receives these six entries.
                Case 5171
                    ' This is the first six-module set, codes 4325 to 4330 at 36 hours each, 216
                    ' hours in all. It is the same list matrix 279 receives.
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(298, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")

                ' Course 5337 is one of five courses here, with 5187, 5339, 5262 and 5351, that
                ' identify their matrices by calling
                ' Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina. The other courses compare
                ' IDMatriz with literal numbers or have no inner Select at all.
                Case 5337

                    ' Each lookup takes NomeProvider, the course number and two further numbers.
                    ' The lookups run only when IDCurso is 5337, so other course branches never
                    ' pay for them.
                    Select Case IDMatriz
                        ' Each Case here is a lookup call rather than a constant. Select Case
                        ' evaluates case expressions in order and stops at the first match, so the
                        ' second lookup runs only when the first does not match. IDMatriz is never
                        ' 0 at this point, so a lookup that yields 0 cannot select a block. The
                        ' inserts use IDMatriz, which equals the looked-up value once a case has
                        ' matched.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5337, 120, 19)
                            ' These three calls pass 618, 619 and 620 directly as the module
                            ' argument, with no DaIDModuloPeloCodigoInterno lookup, unlike the
                            ' other branches. Keep that distinction when editing. The block adds 3
                            ' × 30 = 90 hours.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 30, Geral.TipoDuracao.Total, 618, "")
                            ' Position 2 takes 619 and position 3 takes 620, both passed directly
                            ' and both at 30 hours, continuing the sequence that 618 starts at
                            ' position 1.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 30, Geral.TipoDuracao.Total, 619, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 30, Geral.TipoDuracao.Total, 620, "")
                        ' This lookup runs only when the first one returned a value other than
                        ' IDMatriz. Its block mirrors the first: three 30-hour modules, with 615,
                        ' 616 and 617 passed directly, 90 hours in all. If both lookups miss,
                        ' course 5337's matrix is left empty after the deletes.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5337, 121, 18)
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 30, Geral.TipoDuracao.Total, 615, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 30, Geral.TipoDuracao.Total, 616, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 30, Geral.TipoDuracao.Total, 617, "")
                    End Select


                ' Course 5187 pairs a single lookup with the second six-module set. The lookup is
                ' evaluated once, and only when IDCurso is 5187.
                Case 5187

                    Select Case IDMatriz
                        ' Course 5187 has a single lookup case, so a matrix that does not match it
                        ' gets nothing re-created.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5187, 333, 7)
                            ' The calls pass IDMatriz, which equals the lookup result once this
                            ' Case has matched. Codes 4331 to 4336 at 36 hours each give 216
                            ' hours, the same list that matrix 280 receives.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5339 builds all its blocks from codes 2597 to 2602 and creates no module
                ' in this branch. Every lookup here passes 5339 as the course number, followed by
                ' a different pair of numbers.
                Case 5339

                    Select Case IDMatriz
                        ' Course 5339 has four lookup cases, so up to four lookups run before a
                        ' block is chosen, and none is inserted if all four miss. All four blocks
                        ' are identical: codes 2597 to 2602 at 36, 24, 24, 36, 36 and 24 hours,
                        ' 180 hours in all. Changing one module means changing all four blocks.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5339, 121, 16)
                            ' Hours follow the pattern 36, 24, 24, 36, 36, 24 across positions 1
                            ' to 6. That is 36 × 3 + 24 × 3 = 108 + 72 = 180 hours. Position n
                            ' takes code 2596 + n.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2597), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2598), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2599), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2600), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2601), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2602), "")
                        ' The second lookup, with arguments 120 and 17, runs only if the first
                        ' returned a different matrix. Its block is a copy of the first, so
                        ' reaching either case produces the same 180-hour list.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5339, 120, 17)
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2597), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2598), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2599), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2600), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2601), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2602), "")
                        ' The third lookup, with arguments 118 and 18, is reached only after two
                        ' lookups have missed. By then three lookup calls have run for this one
                        ' Select.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5339, 118, 18)
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2597), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2598), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2599), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2600), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2601), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2602), "")
                        ' The fourth and last lookup uses arguments 122 and 19. If it also misses,
                        ' Select Case ends with no block run, and the matrix keeps no
                        ' module-discipline rows.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5339, 122, 19)
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2597), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2598), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2599), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2600), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2601), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2602), "")
                    End Select

                ' Course 5211 handles matrices 2197 and 2198 by literal number. As in every
                ' two-matrix course here, the lower number takes the first six-module set and the
                ' next number takes the second.
                Case 5211

                    Select Case IDMatriz
                        Case 2197
                            ' Matrix 2197 receives codes 4325 to 4330 at 36 hours each, 216 hours
                            ' in all. Its number appears both in the Case and in each call, so
                            ' both must change together.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2197, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        ' Matrix 2198 receives codes 4331 to 4336, 216 hours in all, the same list
                        ' as matrix 280.
                        Case 2198
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2198, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5175 gives matrix 940 the first six-module set and matrix 941 the second.
                ' Any other matrix of this course is left empty after the deletes.
                Case 5175

                    Select Case IDMatriz
                        Case 940
                            ' Codes 4325 to 4330 go to positions 1 to 6 of matrix 940, 36 hours
                            ' each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(940, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 941
                            ' Codes 4331 to 4336 go to positions 1 to 6 of matrix 941, 36 hours
                            ' each, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(941, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5192, like 5171 and 5168, has no inner Select. The six calls target
                ' matrix 586 for any IDMatriz, so IDMatriz must be 586 for the refill to land in
                ' the matrix just cleared.
                Case 5192

                    ' This is the first six-module set, codes 4325 to 4330, 216 hours, written to
                    ' the fixed matrix 586.
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(586, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")

                ' Course 5190 has three literal cases. Matrices 424 and 425 take the two
                ' six-module sets, and matrix 423 takes the nine-module set built from codes 5010
                ' to 5018.
                Case 5190

                    Select Case IDMatriz
                        Case 424
                            ' Matrix 424 receives codes 4325 to 4330, 36 hours each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(424, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 425
                            ' Matrix 425 receives codes 4331 to 4336, 36 hours each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(425, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        ' The order of literal cases does not matter here. Case 423 is listed
                        ' after 425 but matches only when IDMatriz is 423, because each literal
                        ' can equal just one value.
                        Case 423
                            ' Matrix 423 takes nine modules from codes 5010 to 5018. The first has
                            ' 27 hours and the other eight have 24 each: 27 + 8 × 24 = 219 hours.
                            ' The same nine-module set recurs for matrices 738, 442, 642, 882 and
                            ' 2239.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            ' Only position 1 differs in hours, at 27. Positions 2 to 9 take 24
                            ' hours each, and position n takes code 5009 + n, so position 2 is
                            ' 5011 and position 9 is 5018.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(423, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

                    End Select

                ' Course 5173 gives matrix 337 the first six-module set and matrix 338 the second.
                Case 5173

                    Select Case IDMatriz
                        Case 337
                            ' Matrix 337 receives codes 4325 to 4330, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(337, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 338
                            ' Matrix 338 receives codes 4331 to 4336, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(338, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5168 has no inner Select, so these calls target matrix 260 for any
                ' IDMatriz. The caller must pass 260 for the cleared matrix to be the one
                ' refilled.
                Case 5168

                    ' This is the first six-module set again, codes 4325 to 4330 at 36 hours each.
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                    Actualizacoes_Funcoes2.InsereModuloComMatriz(260, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")

                ' Course 5205 has three literal cases, 739, 740 and 738, with the same layout as
                ' course 5190: two six-module sets and the nine-module set.
                Case 5205

                    Select Case IDMatriz
                        Case 739
                            ' Matrix 739 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(739, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 740
                            ' Matrix 740 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(740, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        ' Matrix 738 receives the 219-hour nine-module list, the same as matrix
                        ' 423: 27 hours at position 1, then 24 hours at each of positions 2 to 9.
                        Case 738
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(738, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
                    End Select

                ' Course 5191 gives matrix 443 the first six-module set and matrix 442 the
                ' nine-module set. No case in this course uses the second six-module set.
                Case 5191
                    Select Case IDMatriz
                        Case 443
                            ' Matrix 443 receives codes 4325 to 4330, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(443, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        ' Matrix 442 gets the 219-hour nine-module list, codes 5010 to 5018. Only
                        ' the matrix number distinguishes this block from the one for matrix 738.
                        Case 442

                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(442, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
                    End Select

                ' Course 5202 gives matrix 681 the first six-module set and matrix 682 the second.
                Case 5202

                    Select Case IDMatriz
                        Case 681
                            ' Matrix 681 receives codes 4325 to 4330, 36 hours each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(681, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 682
                            ' Matrix 682 receives codes 4331 to 4336, 36 hours each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(682, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5180 gives matrix 1035 the first six-module set and matrix 1036 the
                ' second.
                Case 5180

                    Select Case IDMatriz
                        Case 1035
                            ' Matrix 1035 receives codes 4325 to 4330, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1035, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 1036
                            ' Matrix 1036 receives codes 4331 to 4336, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1036, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5154 gives matrix 100 the first six-module set and matrix 101 the second.
                Case 5154

                    Select Case IDMatriz
                        Case 100
                            ' Matrix 100 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(100, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 101
                            ' Matrix 101 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(101, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5189 has one literal case, 405, which takes the first six-module set. Any
                ' other matrix of this course is left empty after the deletes.
                Case 5189

                    Select Case IDMatriz
                        Case 405
                            ' Matrix 405 receives codes 4325 to 4330 at 36 hours each, 216 hours
                            ' in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(405, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                    End Select

                ' Course 5160 uses the small matrix numbers 1 and 2. Matrix 1 takes the first
                ' six-module set and matrix 2 the second. A zero IDMatriz never reaches this
                ' point, because the method returns at its start.
                Case 5160

                    Select Case IDMatriz
                        Case 1
                            ' Every call here passes 1 as its first argument, the same value as
                            ' the Case, so the matrix number and the first position read alike.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 2
                            ' Matrix 2 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5200 has five literal cases, 643, 644, 642, 652 and 654, the most of any
                ' course branch here. Only 652 and 654 create modules.
                Case 5200

                    Select Case IDMatriz
                        Case 643
                            ' Matrix 643 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(643, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 644
                            ' Matrix 644 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(644, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        ' Matrix 642 receives the nine-module list, codes 5010 to 5018, 219 hours
                        ' in all.
                        Case 642
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(642, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
                        ' Matrix 652 is the first block in this method to call
                        ' CriaNovoModuloCurricular. Each created code is paired with an insert at
                        ' the same position and with the same hours.
                        Case 652

                            ' Matrix 652 mixes existing modules with four created in place, 465
                            ' hours in all. Positions 1 to 7 give 210 hours, the new positions 8
                            ' to 11 give 100, and positions 12 to 16 give 155.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1481), "")
                            ' Hours for positions 1 to 7 run 30, 35, 30, 35, 30, 20, 30 over codes
                            ' 1481 to 1487. Matrices 930 and 911 repeat that same hour pattern
                            ' with codes 4258 to 4264.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1482), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1483), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 4, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1484), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1485), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 6, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1486), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1487), "")


                            ' The creation comes before the insert so that
                            ' DaIDModuloPeloCodigoInterno(5198) in the next call has a module to
                            ' resolve. Swapping the two lines would look up a code that has no
                            ' module yet. The first two arguments repeat the running number as a
                            ' number and as text. The hours given here (20) are the same as those
                            ' in the following insert, so change both together.
                            CriaNovoModuloCurricular(8, "8", "Transformações Termodinámicas", 20, 5198, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 8, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5198), "")
                            CriaNovoModuloCurricular(9, "9", "Termodinâmica I", 30, 5199, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 9, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5199), "")
                            CriaNovoModuloCurricular(10, "10", "Energias", 20, 5200, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 10, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5200), "")
                            ' Code 5201 is the last module created for matrix 652. Positions 12 to
                            ' 16 that follow use existing codes only.
                            CriaNovoModuloCurricular(11, "11", "Instalações Eléctricas", 30, 5201, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 11, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5201), "")

                            ' Position 12 uses existing code 4269, which is not created here, so
                            ' it must already exist for the lookup to resolve.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 12, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4269), "")
                            ' Positions 13 to 15 take codes 1493, 1494 and 1495 at 30 hours each,
                            ' and position 16 takes 1496 at 35. Together they give 125 hours, and
                            ' with position 12 the tail makes the 155 hours noted above.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 13, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1493), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 14, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1494), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 15, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1495), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(652, 16, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1496), "")

                        ' Matrix 654 starts with six existing codes, 1497 to 1500 followed by 1536
                        ' and 1537. The codes are not contiguous between positions 4 and 5.
                        Case 654
                            ' Hours for positions 1 to 6 run 20, 30, 20, 20, 20, 20, which is 20 +
                            ' 30 + 4 × 20 = 130 hours.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 1, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1497), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 2, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1498), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 3, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1499), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 4, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1500), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 5, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1536), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 6, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1537), "")

                            ' Matrix 654 creates positions 7, 8, 10 and 11 in place, while
                            ' position 9 uses existing code 1413. The hours add up to 270: 130 for
                            ' positions 1 to 6, then 20, 30, 30, 25 and 35.
                            CriaNovoModuloCurricular(7, "7", "CAD (Desenho Assistido por Computador)", 20, 5202, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 7, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5202), "")
                            CriaNovoModuloCurricular(8, "8", "Elementos de Ligação e Desenho de Conjunto", 30, 5203, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 8, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5203), "")

                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 9, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1413), "")

                            CriaNovoModuloCurricular(10, "10", "Desenho 3D - Construção Civil", 25, 5204, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 10, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5204), "")

                            ' Position 11, at 35 hours, is the longest module of matrix 654. It is
                            ' also the last call in the course 5200 branch.
                            CriaNovoModuloCurricular(11, "11", "Projecto de Frio e Climatização", 35, 5205, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(654, 11, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5205), "")

                    End Select

                ' Course 5158 has one literal case, 39, which takes the first six-module set.
                Case 5158

                    Select Case IDMatriz
                        Case 39
                            ' Matrix 39 receives codes 4325 to 4330 at 36 hours each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(39, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                    End Select

                ' Course 5183 has one literal case, 508, which takes the first six-module set.
                Case 5183

                    Select Case IDMatriz
                        Case 508
                            ' Matrix 508 receives codes 4325 to 4330, 216 hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(508, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                    End Select

                ' Course 5184 gives matrix 527 the first six-module set and matrix 528 the second.
                Case 5184
                    Select Case IDMatriz
                        Case 527
                            ' Matrix 527 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(527, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 528
                            ' Matrix 528 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(528, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5185 gives matrix 546 the first six-module set and matrix 547 the second.
                Case 5185
                    Select Case IDMatriz
                        Case 546
                            ' Matrix 546 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(546, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 547
                            ' Matrix 547 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(547, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5199 has three cases. Matrices 921 and 922 take the six-module sets, and
                ' matrix 930 takes a sixteen-position list that mixes existing and created
                ' modules.
                Case 5199
                    Select Case IDMatriz
                        Case 921
                            ' Matrix 921 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(921, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 922
                            ' Matrix 922 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(922, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 930
                            ' Matrix 930 adds up to 435 hours. Positions 1 to 7 (codes 4258 to
                            ' 4264) give 210, and positions 8 to 16 give 30, 25, 30, 30, 20, 20,
                            ' 25, 20 and 25.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4258), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4259), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4260), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 4, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4261), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4262), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 6, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4263), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4264), "")
                            ' Code 5127 is inserted here but is not created in this branch. It is
                            ' created only in the matrix 911 branch of course 5198. One run
                            ' follows a single branch, so this line needs 5127 to exist already,
                            ' from an earlier run of that branch or from elsewhere.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 8, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5127), "")
                            ' Position 9 inserts existing code 4266 at 25 hours, with no creation
                            ' call before it in this block.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 9, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4266), "")

                            ' Code 5136 carries the same name as code 5199 in matrix 652, but they
                            ' are separate codes. Each branch resolves only its own code.
                            CriaNovoModuloCurricular(10, "10", "Termodinâmica I", 30, 5136, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 10, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5136), "")

                            ' Position 11 takes existing code 1491 at 30 hours. It sits between
                            ' the creations at positions 10 and 12.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 11, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1491), "")

                            ' Positions 12 to 16 are all created in this block, codes 5137 to
                            ' 5141. Their hours are 20, 20, 25, 20 and 25, 110 hours together.
                            CriaNovoModuloCurricular(12, "12", "Ambiente e Controlo da Poluição", 20, 5137, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 12, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5137), "")

                            CriaNovoModuloCurricular(13, "13", "Bioenergia", 20, 5138, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 13, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5138), "")

                            CriaNovoModuloCurricular(14, "14", "Biocombustíveis I (Sólidos)", 25, 5139, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 14, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5139), "")

                            CriaNovoModuloCurricular(15, "15", "Biocombustíveis II (Líquidos)", 20, 5140, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 15, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5140), "")

                            CriaNovoModuloCurricular(16, "16", "Biocombustíveis III (Gasosos)", 25, 5141, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(930, 16, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5141), "")
                    End Select

                ' Course 5198 has three cases. Matrices 902 and 903 take the six-module sets, and
                ' matrix 911 takes the sixteen-position list that creates codes 5127 to 5135.
                Case 5198
                    Select Case IDMatriz
                        Case 902
                            ' Matrix 902 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(902, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 903
                            ' Matrix 903 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(903, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 911
                            ' Matrix 911 shares positions 1 to 7 (codes 4258 to 4264, 210 hours)
                            ' with matrix 930. It then creates nine modules, 5127 to 5135, worth
                            ' 225 hours, for 435 in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4258), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4259), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4260), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 4, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4261), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4262), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 6, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4263), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4264), "")

                            ' Creating 5127 here is what makes it available to the matrix 930
                            ' branch of course 5199, which inserts it without creating it.
                            CriaNovoModuloCurricular(8, "8", "Corrosão, Atrito e Lubrificação", 30, 5127, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 8, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5127), "")

                            ' The modules created in this block carry 30, 25, 25, 20, 20, 30, 25,
                            ' 25 and 25 hours for positions 8 to 16. Those add up to the 225 hours
                            ' noted above.
                            CriaNovoModuloCurricular(9, "9", "Transmissão e Transformação de Movimento", 25, 5128, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 9, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5128), "")

                            CriaNovoModuloCurricular(10, "10", "Energias Renováveis", 25, 5129, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 10, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5129), "")

                            CriaNovoModuloCurricular(11, "11", "Aerodinâmica I", 20, 5130, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 11, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5130), "")

                            CriaNovoModuloCurricular(12, "12", "Aerodinâmica II", 20, 5131, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 12, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5131), "")

                            CriaNovoModuloCurricular(13, "13", "Energia Eólica I", 30, 5132, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 13, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5132), "")

                            CriaNovoModuloCurricular(14, "14", "Energia Eólica II", 25, 5133, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 14, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5133), "")

                            CriaNovoModuloCurricular(15, "15", "Energia Eólica III", 25, 5134, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 15, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5134), "")

                            CriaNovoModuloCurricular(16, "16", "Energia Eólica IV", 25, 5135, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(911, 16, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5135), "")

                    End Select

                ' Course 5197 gives matrix 883 the first six-module set and matrix 882 the
                ' nine-module set.
                Case 5197
                    Select Case IDMatriz
                        Case 883
                            ' Matrix 883 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(883, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        ' Matrix 882 receives the 219-hour nine-module list, codes 5010 to 5018.
                        Case 882
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(882, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
                    End Select


                ' Course 5325 gives matrices 2240 and 2241 the six-module sets and matrix 2239 the
                ' nine-module set. This is the same three-way layout as courses 5190, 5205 and
                ' 5200.
                Case 5325
                    Select Case IDMatriz
                        Case 2240
                            ' Matrix 2240 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2240, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 2241
                            ' Matrix 2241 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2241, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 2239
                            ' Matrix 2239 receives codes 5010 to 5018: 27 hours at position 1 and
                            ' 24 hours at each later position.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 1, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 2, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2239, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
                    End Select

                ' Course 5251 has one literal case, 1483. Any other matrix of this course is left
                ' empty after the deletes.
                Case 5251
                    Select Case IDMatriz
                        Case 1483
                            ' Matrix 1483 adds up to 410 hours. Positions 1 to 11 come from
                            ' existing codes and give 325, then the created 5124 and 5125 add 30
                            ' each, and code 2315 adds 25.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2302), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2303), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2304), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 4, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2305), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2306), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 6, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2307), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2308), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 8, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2309), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 9, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2339), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 10, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2340), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 11, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2341), "")

                            CriaNovoModuloCurricular(12, "12", "Electrónica", 30, 5124, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 12, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5124), "")

                            ' This creates code 5125, which matrix 1464 of course 5250 also
                            ' inserts without creating. Each insert passes its own hours: 30 here,
                            ' 25 in matrix 1464.
                            CriaNovoModuloCurricular(13, "13", "Sistemas Lógicos I (Circuitos combinatórios)", 30, 5125, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 13, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5125), "")

                            ' Position 14, the last, inserts existing code 2315 at 25 hours after
                            ' the two created modules.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1483, 14, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2315), "")
                    End Select

                ' Course 5250 has one literal case, 1464.
                Case 5250
                    Select Case IDMatriz
                        Case 1464
                            ' Matrix 1464 also totals 410 hours. Fourteen of its fifteen positions
                            ' reuse existing codes; only 5126 at position 14 is created here.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2302), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2303), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2304), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 4, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2305), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2306), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 6, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2307), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2308), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 8, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2309), "")
                            ' Positions 9 to 12 take codes 2324 to 2327 at 25, 25, 30 and 20
                            ' hours.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 9, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2324), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 10, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 11, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 12, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2327), "")
                            ' Code 5125 is not created in this branch. It is created in the matrix
                            ' 1483 branch of course 5251, so this insert needs that module to
                            ' exist already.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 13, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5125), "")

                            CriaNovoModuloCurricular(14, "14", "Sistemas Lógicos II (Circuitos sequências)", 25, 5126, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 14, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5126), "")

                            ' Position 15 inserts existing code 2330 at 25 hours and closes the
                            ' 410-hour list.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1464, 15, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2330), "")
                    End Select

                ' Course 5252 has one literal case, 1564.
                Case 5252
                    Select Case IDMatriz
                        Case 1564
                            ' Matrix 1564 adds up to 410 hours. Positions 1 to 9 give 260, the
                            ' created positions 10 to 12 give 70, and positions 13 to 15 give 80.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2345), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 2, "", "", 35, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2346), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2347), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 4, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2348), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 5, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2349), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 6, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2350), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 7, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2351), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 8, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2352), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 9, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2353), "")

                            CriaNovoModuloCurricular(10, "10", "Materiais e Equipamentos Físicos", 20, 5206, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 10, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5206), "")

                            CriaNovoModuloCurricular(11, "11", "Aerodinâmica e Teoria de Voo", 25, 5207, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 11, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5207), "")

                            CriaNovoModuloCurricular(12, "12", "Legislação Aeronáutica", 25, 5208, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 12, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5208), "")

                            ' Positions 13 to 15 go back to existing codes with 2357, 2358 and
                            ' 2359. Codes 2354 to 2356 do not appear in this list.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 13, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2357), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 14, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2358), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1564, 15, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2359), "")
                    End Select


                ' Course 5206 gives matrix 815 the first six-module set at positions 1 to 6 and
                ' matrix 816 the second set. Here the case for the higher matrix number comes
                ' first in the source.
                Case 5206

                    Select Case IDMatriz
                        Case 816
                            ' Positions for matrix 816 run 0 to 5, so code 4331 sits at position 0
                            ' and 4336 at 5. That is one lower than the 1 to 6 used with the same
                            ' codes in matrices such as 280. The hours stay at 216 in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(816, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 815
                            ' Matrix 815 receives codes 4325 to 4330 at positions 1 to 6.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(815, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                    End Select

                ' Course 5181 gives matrix 471 the second set at positions 0 to 5 and matrix 470
                ' the first set at positions 1 to 6.
                Case 5181
                    Select Case IDMatriz
                        Case 471
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(471, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 470
                            ' Matrix 470 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(470, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                    End Select

                ' Course 5204 has three cases. Matrices 719 and 720 take the six-module sets, and
                ' matrix 732 takes a 43-position list.
                Case 5204
                    Select Case IDMatriz
                        Case 719
                            ' Matrix 719 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(719, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 720
                            ' Matrix 720 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(720, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                        Case 732
                            ' Matrix 732 first takes eight existing modules, 4494 to 4501, worth
                            ' 36 + 36 + 18 + 28 + 28 + 20 + 30 + 28 = 224 hours. It then creates
                            ' 35 modules, numbered 9 to 43, at 29 hours each (1015), for 1239
                            ' hours in all.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4494), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4495), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 3, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4496), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 4, "", "", 28, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4497), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 5, "", "", 28, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4498), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 6, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4499), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4500), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 8, "", "", 28, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4501), "")

                            ' Here the text code is "OP1.1" rather than the running number, while
                            ' the first argument and the insert position both stay 9. The text
                            ' code and the position are independent.
                            CriaNovoModuloCurricular(9, "OP1.1", "Ruído de Comunidade - contextualização prática", 29, 5149, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 9, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5149), "")

                            ' The created options come in groups of five, OP1.1 to OP1.5 through
                            ' OP7.1 to OP7.5. That makes 7 × 5 = 35 modules at positions 9 to 43.
                            CriaNovoModuloCurricular(10, "OP1.2", "Prevenção e controlo do ruído", 29, 5150, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 10, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5150), "")

                            CriaNovoModuloCurricular(11, "OP1.3", "Avaliação de ruído em contexto urbano", 29, 5151, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 11, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5151), "")

                            CriaNovoModuloCurricular(12, "OP1.4", "Avaliação de ruídos em instalações", 29, 5152, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 12, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5152), "")

                            CriaNovoModuloCurricular(13, "OP1.5", "Mapas de ruído", 29, 5153, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 13, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5153), "")

                            ' In this block the code is the position plus 5140. For example, OP2.1
                            ' at position 14 takes code 5154.
                            CriaNovoModuloCurricular(14, "OP2.1", "Cartografia e topografia", 29, 5154, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 14, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5154), "")

                            CriaNovoModuloCurricular(15, "OP2.2", "Intervenção sobre o território II - Variáveis e condicionantes", 29, 5155, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 15, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5155), "")

                            CriaNovoModuloCurricular(16, "OP2.3", "Concepção de projectos de requalificação do território em meio urbano e rural", 29, 5156, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 16, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5156), "")

                            CriaNovoModuloCurricular(17, "OP2.4", "Aquisição e manipulação de dados: GPS aplicável a SIG. Optimização de leitura de dados", 29, 5157, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 17, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5157), "")

                            CriaNovoModuloCurricular(18, "OP2.5", "Optimização de soluções e da disponibilização de resultados: Sistemas de informação geográfica", 29, 5158, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 18, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5158), "")

                            ' OP3 covers positions 19 to 23, with codes 5159 to 5163.
                            CriaNovoModuloCurricular(19, "OP3.1", "Recursos hídricos", 29, 5159, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 19, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5159), "")

                            CriaNovoModuloCurricular(20, "OP3.2", "Noções básicas de hidrologia", 29, 5160, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 20, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5160), "")

                            CriaNovoModuloCurricular(21, "OP3.3", "Gestão de recursos hídricos", 29, 5161, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 21, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5161), "")

                            CriaNovoModuloCurricular(22, "OP3.4", "Qualidade da água", 29, 5162, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 22, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5162), "")

                            CriaNovoModuloCurricular(23, "OP3.5", "Processos de tratamento de águas", 29, 5163, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 23, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5163), "")

                            ' OP4 covers positions 24 to 28, with codes 5164 to 5168.
                            CriaNovoModuloCurricular(24, "OP4.1", "Coberto vegetal como recurso natural", 29, 5164, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 24, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5164), "")

                            CriaNovoModuloCurricular(25, "OP4.2", "Compostagem", 29, 5165, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 25, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5165), "")

                            CriaNovoModuloCurricular(26, "OP4.3", "Espaços verdes em meio urbano", 29, 5166, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 26, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5166), "")

                            CriaNovoModuloCurricular(27, "OP4.4", "Áreas protegidas, estratégias de conservação e ecoturismo", 29, 5167, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 27, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5167), "")

                            CriaNovoModuloCurricular(28, "OP4.5", "Agricultura sustentável", 29, 5168, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 28, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5168), "")

                            ' OP5 covers positions 29 to 33, with codes 5169 to 5173.
                            CriaNovoModuloCurricular(29, "OP5.1", "O solo e análises ao solo", 29, 5169, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 29, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5169), "")

                            CriaNovoModuloCurricular(30, "OP5.2", "Os resíduos. A política dos 4 R´s", 29, 5170, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 30, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5170), "")

                            CriaNovoModuloCurricular(31, "OP5.3", "Tratamento e destino final", 29, 5171, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 31, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5171), "")

                            CriaNovoModuloCurricular(32, "OP5.4", "Métodos de análises dos resíduos sólidos", 29, 5172, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 32, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5172), "")

                            CriaNovoModuloCurricular(33, "OP5.5", "Sistemas de gestão de resíduos sólidos", 29, 5173, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 33, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5173), "")

                            ' OP6 covers positions 34 to 38, with codes 5174 to 5178.
                            CriaNovoModuloCurricular(34, "OP6.1", "Resíduos", 29, 5174, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 34, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5174), "")

                            CriaNovoModuloCurricular(35, "OP6.2", "Solo e análises ao solo", 29, 5175, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 35, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5175), "")

                            CriaNovoModuloCurricular(36, "OP6.3", "Poluição atmosférica", 29, 5176, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 36, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5176), "")

                            CriaNovoModuloCurricular(37, "OP6.4", "Ruído", 29, 5177, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 37, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5177), "")

                            CriaNovoModuloCurricular(38, "OP6.5", "Higiene e segurança no trabalho", 29, 5178, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 38, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5178), "")

                            ' OP7 covers positions 39 to 43, with codes 5179 to 5183.
                            CriaNovoModuloCurricular(39, "OP7.1", "Impactes ambientais. Conservação dos recursos naturais e desenvolvimento sustentável", 29, 5179, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 39, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5179), "")

                            CriaNovoModuloCurricular(40, "OP7.2", "O processo de avaliação de impacte ambiental (AIA)", 29, 5180, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 40, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5180), "")

                            CriaNovoModuloCurricular(41, "OP7.3", "Estudo de impacte ambiental (EIA)", 29, 5181, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 41, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5181), "")

                            CriaNovoModuloCurricular(42, "OP7.4", "Metodologias específicas", 29, 5182, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 42, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5182), "")

                            ' This is the last of the 35 creation and insert pairs. After it, the
                            ' course 5204 branch ends.
                            CriaNovoModuloCurricular(43, "OP7.5", "Declaração de impacte ambiental (DIA)", 29, 5183, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(732, 43, "", "", 29, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5183), "")

                    End Select


                ' Course 5272 has one literal case, 1528.
                Case 5272
                    Select Case IDMatriz
                        Case 1528
                            ' Matrix 1528 adds up to 555 hours over twenty positions. Three of
                            ' them, 12, 18 and 20, are created in place with codes 5209, 5210 and
                            ' 5211. The rest reuse codes from 2883 upward, with gaps where a
                            ' created module takes the slot.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2883), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2884), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2885), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2886), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2887), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 6, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2888), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2889), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2890), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 9, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2891), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 10, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2892), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 11, "", "", 27, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2893), "")

                            ' Position 12 is created as code 5209. The existing codes skip 2894
                            ' and 2895 here and resume at 2896 for position 13.
                            CriaNovoModuloCurricular(12, "12", "Mecânica / veículos", 30, 5209, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 12, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5209), "")

                            ' Positions 13 to 15 carry 18 hours each, 54 together, and positions
                            ' 16 and 17 carry 30 each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 13, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2896), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 14, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2897), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 15, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2898), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 16, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2899), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 17, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2900), "")

                            CriaNovoModuloCurricular(18, "18", "Tecnologias de apoio à gestão de transportes", 36, 5210, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 18, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5210), "")

                            ' Position 19 uses existing code 2902, between the created 5210 at
                            ' position 18 and 5211 at position 20. Code 2901 is not used.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 19, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2902), "")

                            CriaNovoModuloCurricular(20, "20", "Projecto aplicado a transportes", 21, 5211, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1528, 20, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5211), "")

                    End Select


                ' Course 5179 gives matrix 1016 the first set at positions 1 to 6 and matrix 1017
                ' the second set at positions 0 to 5.
                Case 5179
                    Select Case IDMatriz
                        Case 1016
                            ' Matrix 1016 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1016, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 1017
                            ' Matrix 1017 starts at position 0 with code 4331 and ends at position
                            ' 5 with 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(1017, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5176 gives matrix 959 the first set at positions 1 to 6 and matrix 960
                ' the second set at positions 0 to 5.
                Case 5176
                    Select Case IDMatriz
                        Case 959
                            ' Matrix 959 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(959, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 960
                            ' Matrix 960 starts at position 0 with code 4331.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(960, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5177 is one of two courses, with 5174, whose literal cases pass IDMatriz
                ' to the calls rather than repeating the literal.
                Case 5177
                    Select Case IDMatriz
                        Case 978
                            ' These calls pass IDMatriz while the Case is the literal 978. Inside
                            ' this case the two are equal, so either form writes to the same
                            ' matrix.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        ' Matrix 979 takes the second set at positions 0 to 5, passed through
                        ' IDMatriz like the block above.
                        Case 979
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5174 handles matrices 450 and 451 and passes IDMatriz to each call.
                ' Matrix 451 uses positions 0 to 5.
                Case 5174
                    Select Case IDMatriz
                        Case 450
                            ' Matrix 450 receives codes 4325 to 4330 at positions 1 to 6.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 451
                            ' Matrix 451 receives codes 4331 to 4336 at positions 0 to 5.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 0, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5247 has two cases. Matrix 2111 mixes twelve existing modules with four
                ' created options, and matrix 2113 is built entirely from modules created in
                ' place.
                Case 5247
                    Select Case IDMatriz
                        Case 2111
                            ' Matrix 2111 adds up to 335 hours. Twelve existing modules, codes
                            ' 3575 to 3586, give 263, and four created options give 18 each.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3575), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 2, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3576), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 3, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3577), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 4, "", "", 20, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3578), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 5, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3579), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 6, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3580), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 7, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3581), "")
                            ' Position 8, at 36 hours, is the longest in this list. The other
                            ' eleven existing modules run from 18 to 30 hours.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 8, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3582), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 9, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3583), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 10, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3584), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 11, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3585), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 12, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3586), "")

                            ' Text codes "OP1" to "OP4" fill the second argument, while the first
                            ' keeps the running numbers 13 to 16 that the inserts use.
                            CriaNovoModuloCurricular(13, "OP1", "Fotografia e arquitectura", 18, 5228, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 13, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5228), "")

                            CriaNovoModuloCurricular(14, "OP2", "Sistema de zonas", 18, 5229, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 14, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5229), "")

                            CriaNovoModuloCurricular(15, "OP3", "Fotografia desportiva", 18, 5230, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 15, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5230), "")

                            CriaNovoModuloCurricular(16, "OP4", "Arquivo e conservação de fotografias", 18, 5231, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2111, 16, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5231), "")

                        Case 2113
                            ' Every module of matrix 2113 is created in place: six modules of 40
                            ' hours each, 240 hours in all. None of them needs to exist
                            ' beforehand.
                            CriaNovoModuloCurricular(1, "1", "Comunicação e imagem", 40, 5232, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 1, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5232), "")

                            CriaNovoModuloCurricular(2, "2", "Processos criativos", 40, 5233, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 2, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5233), "")

                            CriaNovoModuloCurricular(3, "3", "A sociedade e os media", 40, 5234, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 3, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5234), "")

                            CriaNovoModuloCurricular(4, "4", "Modos de ver, modos de fazer", 40, 5235, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 4, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5235), "")

                            CriaNovoModuloCurricular(5, "5", "Modos de comunicar", 40, 5236, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 5, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5236), "")

                            CriaNovoModuloCurricular(6, "6", "O corpo", 40, 5237, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 6, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5237), "")
                    End Select

                ' Course 5229 has two cases, 2053 and 2051. Both are built mostly or wholly from
                ' modules created in this branch.
                Case 5229
                    Select Case IDMatriz
                        Case 2053
                            ' Matrix 2053 adds up to 240 hours: 36 + 36 + 36 + 24 + 30 + 48 + 30.
                            ' All positions except the fifth are created in place.
                            CriaNovoModuloCurricular(1, "1", "Edição Bitmap", 36, 5238, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5238), "")

                            CriaNovoModuloCurricular(2, "2", "Edição Vectorial", 36, 5239, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5239), "")

                            CriaNovoModuloCurricular(3, "3", "Redes e Protocolos", 36, 5240, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5240), "")

                            CriaNovoModuloCurricular(4, "4", "Edição Web I", 24, 5241, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5241), "")

                            ' Position 5 uses existing code 3285, with no creation call, so the
                            ' lookup depends on that module already being present.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3285), "")

                            ' Position 6, at 48 hours, is the longest module of matrix 2053. It
                            ' follows the existing module at position 5.
                            CriaNovoModuloCurricular(6, "6", "Edição Web II", 48, 5242, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 6, "", "", 48, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5242), "")

                            CriaNovoModuloCurricular(7, "7", "Animação 3D", 30, 5243, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2053, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5243), "")

                        Case 2051
                            ' Matrix 2051 creates all nineteen modules in place, codes 5244 to
                            ' 5262, for 700 hours in all. Three of them run 60 hours.
                            CriaNovoModuloCurricular(1, "1", "Produção", 39, 5244, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 1, "", "", 39, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5244), "")

                            CriaNovoModuloCurricular(2, "2", "Argumento - Escrita Audiovisual", 30, 5245, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 2, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5245), "")

                            CriaNovoModuloCurricular(3, "3", "Fotografia I", 30, 5246, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5246), "")

                            CriaNovoModuloCurricular(4, "4", "Fotografia II", 30, 5247, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 4, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5247), "")

                            CriaNovoModuloCurricular(5, "5", "Câmara I", 30, 5248, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5248), "")

                            ' Positions 6, 11, 12 and 17 carry 60 hours each, 240 of the 700.
                            ' Positions 1 and 16 carry 39 each.
                            CriaNovoModuloCurricular(6, "6", "Câmara II", 60, 5249, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 6, "", "", 60, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5249), "")

                            CriaNovoModuloCurricular(7, "7", "Câmara III", 30, 5250, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 7, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5250), "")

                            CriaNovoModuloCurricular(8, "8", "Iluminação I", 30, 5251, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 8, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5251), "")

                            CriaNovoModuloCurricular(9, "9", "Iluminação II", 30, 5252, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 9, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5252), "")

                            CriaNovoModuloCurricular(10, "10", "Som I", 30, 5253, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 10, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5253), "")

                            CriaNovoModuloCurricular(11, "11", "Som II", 60, 5254, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 11, "", "", 60, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5254), "")

                            CriaNovoModuloCurricular(12, "12", "Som III", 60, 5255, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 12, "", "", 60, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5255), "")

                            CriaNovoModuloCurricular(13, "13", "Teoria de Edição I", 30, 5256, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 13, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5256), "")

                            CriaNovoModuloCurricular(14, "14", "Teoria de Edição II", 21, 5257, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 14, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5257), "")

                            CriaNovoModuloCurricular(15, "15", "Laboratório de Edição I", 30, 5258, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 15, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5258), "")

                            CriaNovoModuloCurricular(16, "16", "Laboratório de Edição II", 39, 5259, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 16, "", "", 39, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5259), "")

                            CriaNovoModuloCurricular(17, "17", "Laboratório de Edição III", 60, 5260, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 17, "", "", 60, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5260), "")

                            ' Position 18 is the only 40-hour module of matrix 2051. Position 19
                            ' closes the list at 21 hours.
                            CriaNovoModuloCurricular(18, "18", "Realização", 40, 5261, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 18, "", "", 40, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5261), "")

                            CriaNovoModuloCurricular(19, "19", "Manutenção, Ergonomia e Segurança", 21, 5262, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(2051, 19, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5262), "")
                    End Select

                ' Course 5188 has one literal case, 397.
                Case 5188
                    Select Case IDMatriz
                        Case 397
                            ' Matrix 397 adds up to 141 hours: 21 + 30 + 30 + 30 + 30. Positions 2
                            ' and 3 are created in place, and the others use existing codes 1156,
                            ' 1159 and 1160.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(397, 1, "", "", 21, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1156), "")

                            CriaNovoModuloCurricular(2, "2", "Instalações residenciais individuais", 30, 5263, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(397, 2, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5263), "")

                            CriaNovoModuloCurricular(3, "3", "Instalações colectivas e recebendo público", 30, 5264, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(397, 3, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5264), "")

                            ' Positions 4 and 5 use existing codes 1159 and 1160 at 30 hours each.
                            ' Besides these, only code 1156 at position 1 is an existing one, and
                            ' codes 1157 and 1158 do not appear.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(397, 4, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1159), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(397, 5, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1160), "")
                    End Select

                ' Course 5172 gives matrix 318 the first six-module set and matrix 319 the second.
                Case 5172
                    Select Case IDMatriz
                        Case 318
                            ' Matrix 318 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(318, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 319
                            ' Matrix 319 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(319, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5167 gives matrix 240 the first six-module set and matrix 241 the second.
                Case 5167
                    Select Case IDMatriz
                        Case 240
                            ' Matrix 240 receives codes 4325 to 4330.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(240, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
                        Case 241
                            ' Matrix 241 receives codes 4331 to 4336.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(241, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5262 passes 471 and 18 to the lookup along with the course number. The
                ' lookup runs only when IDCurso is 5262.
                Case 5262
                    Select Case IDMatriz
                        ' Course 5262 resolves its matrix by lookup and creates all twelve
                        ' modules, codes 5610 to 5621, for 300 hours in all. Any other matrix of
                        ' this course gets nothing re-created.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5262, 471, 18)

                            ' Each creation and insert pair here uses code 5609 + n for position
                            ' n, from 5610 at position 1 to 5621 at position 12.
                            CriaNovoModuloCurricular(1, "1", "Materiais de Construção I - Pedra", 30, 5610, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5610), "")

                            CriaNovoModuloCurricular(2, "2", "Alteração de Materiais de Construção", 18, 5611, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5611), "")

                            CriaNovoModuloCurricular(3, "3", "Materiais de Construção II - Terra", 24, 5612, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5612), "")

                            CriaNovoModuloCurricular(4, "4", "Materiais de Construção III - Madeiras e Afins", 24, 5613, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5613), "")

                            CriaNovoModuloCurricular(5, "5", "Materiais de Construção IV - Cerâmica e Vidro", 24, 5614, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5614), "")

                            CriaNovoModuloCurricular(6, "6", "Materiais de Construção V - Metais", 24, 5615, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5615), "")

                            CriaNovoModuloCurricular(7, "7", "Materiais de Construção VI - Polímeros", 24, 5616, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5616), "")

                            CriaNovoModuloCurricular(8, "8", "Argamassas Tradicionais", 24, 5617, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5617), "")

                            CriaNovoModuloCurricular(9, "9", "Argamassas Modernas", 24, 5618, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5618), "")

                            CriaNovoModuloCurricular(10, "10", "Superfícies e Revestimentos", 30, 5619, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 10, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5619), "")

                            CriaNovoModuloCurricular(11, "11", "Tecnologias de Construção", 24, 5620, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 11, "", "", 24, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5620), "")

                            CriaNovoModuloCurricular(12, "12", "Produção de Materiais tradicionais de construção", 30, 5621, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 12, "", "", 30, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5621), "")

                    End Select


                ' Course 5182 has one literal case, 490, which takes the second six-module set at
                ' positions 1 to 6. No matrix of this course gets the first set here.
                Case 5182
                    Select Case IDMatriz
                        Case 490
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 1, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 2, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 3, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 4, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 5, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(490, 6, "", "", 36, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
                    End Select

                ' Course 5351 has a single lookup case, which passes 807 and 16.
                Case 5351
                    Select Case IDMatriz
                        ' Positions follow the order of the calls, not the order of the codes:
                        ' code 5751 takes position 2 and 5750 takes position 3. The nine modules
                        ' add up to 232 hours, including the 60-hour module 5756 at position 8.
                        Case Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5351, 807, 16)
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5749), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5751), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 18, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5750), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5752), "")

                            ' Position 5 is created as code 5818 at 14 hours, the shortest module
                            ' in this block. Codes 5753 and 5754 are not used.
                            CriaNovoModuloCurricular(5, "5", "Técnicas de Iluminação", 14, 5818, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 14, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5818), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5755), "")

                            CriaNovoModuloCurricular(7, "7", "Instalações Dedicadas", 25, 5819, "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 25, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5819), "")

                            ' Position 8 takes the 60-hour module 5756, and position 9 closes the
                            ' list with 5757 at 22 hours. After this the outer Select and the If
                            ' end, and the Sub returns.
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 60, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5756), "")
                            Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 22, Geral.TipoDuracao.Total, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5757), "")


                    End Select

            End Select

        End If

    End Sub



#End Region

End Class
