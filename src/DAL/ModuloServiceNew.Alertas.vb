' Builds e-mail alerts for teachers in one school and school year, and only when the school
' configuration enables grade authorisation by the class director. Both public methods follow the
' same path. They check that configuration flag, run an aggregate query on the SubSonic default
' connection, collect the teacher keys found, fetch those teachers' e-mails through
' UtilizadoresService using the caller's connection string, and turn the grouped rows into
' DTOComunicaoAlertaParaInovarAlunos objects. Teachers with no e-mail found are skipped without
' notice. Exceptions are logged through LogService, and the list built so far is returned instead
' of being thrown. A private helper looks up a proposal-import key by class and moment.
Imports System.Data.SqlClient
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core


Namespace DAL
Partial Public Class ModuloServiceNew

    ''' <summary>
    ''' Returns one "validate grades" alert per class director who has classes with enrolment lines
    ''' that have a provisional grade but no final grade and no authorisation yet. Passing 0 for
    ''' FKProfessorDTParaFiltroSeNecessario covers all directors, and any other value restricts the
    ''' query to that director.
    ''' </summary>
    Public Function GetAlertasDisciplinasModulosParaAutorizarNotas(ByVal IdEscola As Integer, ByVal AnoLetivo As Integer, ByVal FKProfessorDTParaFiltroSeNecessario As Integer, ByVal cnnStrUtilizadores As String) As List(Of DTOComunicaoAlertaParaInovarAlunos)
        Dim tService As New TurmaService
        Dim listaReturn As New List(Of DTOComunicaoAlertaParaInovarAlunos)

        Try
            ' The whole feature depends on this flag. When it is unset or false, an empty list
            ' comes back and no query runs.
            Dim autorizacaoNotasPorDT As Boolean = False
            '#1 SE ESCOLA NAO TEM A AUTORIZACAO PELO DT ENTAO TERMINAR AQUI.
            Dim configEscola As New Configuracao(1)
            If configEscola.AutorizacaoNotasPeloDTHasValue AndAlso configEscola.AutorizacaoNotasPeloDT = True Then
                autorizacaoNotasPorDT = True
            End If

            If autorizacaoNotasPorDT = False Then
                Return listaReturn
            End If

            '#2 VERIFICAR A QUANTIDADE DE ALUNOS POR TURMA QUE N TEM NOTA/NOTA FINAL/NOTA PROVISORIA
            Dim strSql As String = "SELECT " & Turma.Fk_AnoColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " "
            strSql &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
            strSql &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            strSql &= " " & Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " "
            strSql &= "WHERE (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) AND (" & OfertaCurricular.Fk_EscolaColumn.QualifiedName & " = @IdEscola) AND (" & Turma.AnoLectivoColumn.QualifiedName & " = @AnoLetivo) "
            strSql &= "AND (ISNULL(" & LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ",0) = 0) AND (ISNULL(" & LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ",0) <> 0) AND (ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) "

            ' The director key is written into the SQL text as a number rather than bound as a
            ' parameter, and 0 leaves the filter out.
            If FKProfessorDTParaFiltroSeNecessario <> 0 Then
                strSql &= "AND (" & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " = " & FKProfessorDTParaFiltroSeNecessario & ") "
            End If

            strSql &= "GROUP BY " & Turma.Fk_AnoColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " "
            ' Groups whose director key is 0 are removed here, so every row in dt names a
            ' director.
            strSql &= "HAVING (" & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " <> 0) "

            ' Only IdEscola and AnoLetivo are bound as parameters on this call.
            Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.Parameter(Of Integer)("IdEscola", IdEscola), SQL.Parameter(Of Integer)("AnoLetivo", AnoLetivo))

            If dt.Rows.Count = 0 Then
                Return listaReturn
            End If

            ' The director keys found in dt drive both the e-mail lookup and the loop below, so
            ' each director gets at most one alert.
            Dim listaFKProfDT As List(Of Integer) = dt.Distinct("Fk_ProfessorDirectorTurma").ToList()

            '#3 IR A TBL UTILIZADORES BUSCAR OS E-MAILS DOS UTILIZADORES
            Dim dicUtils As Dictionary(Of Integer, String) = (New UtilizadoresService).GetListaEmailsUtilizadorDocente(listaFKProfDT, cnnStrUtilizadores)

            '#4 PREPARAR DICIONARIO PARA OBTER DESCRICAO DO ANO
            Dim dicAno As New Dictionary(Of Integer, String)
            ' Maps year keys to the prefix shown in the message. Key 0 maps to empty text, and a
            ' year missing from this map also gives empty text at the lookup.
            dicAno.Add(0, "")
            dicAno.Add(Ano._10ºAno, "1(10)")
            dicAno.Add(Ano._11ºAno, "2(11)")
            dicAno.Add(Ano._12ºAno, "3(12)")

            '#4 PREPARAR EMAILS PARA CADA PROFESSOR QUE TENHA TURMAS ONDE EXISTE ALUNOS SEM NA OU NF
            For Each FkProfDT As Integer In listaFKProfDT
                ' A director with no e-mail in dicUtils, or with an empty one, is skipped.
                Dim emailUser As String = ""
                If dicUtils.ContainsKey(FkProfDT) Then
                    emailUser = dicUtils(FkProfDT)
                End If

                If emailUser = "" Then
                    Continue For
                End If

                '#PREPARAR MENSAGEM PARA ENVIAR
                Dim listaLinhasMsg As New List(Of String)
                ' Each of this director's rows, sorted by year, becomes one bullet line. For
                ' example, Fk_Ano = Ano._11ºAno with Designacao "B" gives " » 2(11) B".
                For Each drProf As DataRow In dt.Select("Fk_ProfessorDirectorTurma = " & FkProfDT & "", "Fk_Ano ASC")
                    Dim FkAno As Integer = drProf.Try("FK_Ano", 0)
                    Dim Designacao As String = drProf.Try("Designacao", "")

                    Dim strAnoTurma As String = ""
                    If dicAno.ContainsKey(FkAno) Then
                        strAnoTurma = dicAno(FkAno)
                    End If
                    listaLinhasMsg.Add(" » " & strAnoTurma & " " & Designacao)
                Next

                ' Guards against building a message with no class lines.
                If listaLinhasMsg.Count = 0 Then
                    Continue For
                End If
                ' The body is a header line, one line per class, and then the menu path where
                ' grades are validated. The subject is fixed.
                Dim strMensagemAviso As String = "Existe(m) notas por validar na(s) seguinte(s) turma(s): " & vbNewLine & String.Join(vbNewLine, listaLinhasMsg.ToArray())
                strMensagemAviso &= vbNewLine & vbNewLine & "A funcionalidade encontra-se disponivel em 'Avaliações » Validar Classificações'."
                listaReturn.Add(New DTOComunicaoAlertaParaInovarAlunos(FkProfDT, emailUser, "Validação de Classificações", strMensagemAviso))
            Next

        Catch ex As Exception
            Dim lservice As New LogService
            ' The failure is logged only. Execution falls through to return listaReturn, which may
            ' hold alerts for the directors handled before the error.
            lservice.SaveLog("GET ALERTAS DISCIPLINAS MODULOS AUTOR NOTAS", "", ex.ToString, "", Nothing, "Galmelio", 0)
        End Try

        Return listaReturn
    End Function

    ''' <summary>
    ''' Returns the first proposal-import key for the given class and proposal moment, or -99 when
    ''' there is none. It reads from the GalmelioDigital connection, not the SubSonic default one.
    ''' The GROUP BY on the key makes each key appear once.
    ''' </summary>
    Private Function GetPKImportacaoProposta(ByVal FKTurma As Integer, ByVal FKMomento As Integer) As Integer
        Dim sqlstr As String = "SELECT " & ImportacaoPropostum.Pk_ImportacaoPropostaColumn.QualifiedName & " "
        sqlstr &= "FROM " & Tables.ImportacaoPropostum & " "
        sqlstr &= "WHERE (" & ImportacaoPropostum.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & ImportacaoPropostum.Fk_MomentoPropostaColumn.QualifiedName & " = @FKMomento) "
        sqlstr &= "GROUP BY " & ImportacaoPropostum.Pk_ImportacaoPropostaColumn.QualifiedName & " "

        Dim dtPROPOSTAS As DataTable = SQL.Q(GalmelioMais.Core.[Shared].BdItem.GalmelioDigital, sqlstr, _
                                             SQL.Parameter(Of Integer)("IDTurma", FKTurma), SQL.Parameter(Of Integer)("FKMomento", FKMomento))
        If dtPROPOSTAS.Rows.Count > 0 Then

            ' -99 is also the fallback if the column cannot be read from the row.
            Return dtPROPOSTAS.Rows(0).Try("Pk_ImportacaoProposta", -99)
        Else
            Return -99
        End If
    End Function

    ''' <summary>
    ''' Returns "modules to assess" alerts for module distributions whose recorded summaries reach
    ''' the configured number of time slots while no enrolment line has a provisional grade above
    ''' zero. It uses the same configuration check as the director alerts, and a teacher filter of 0
    ''' means all teachers.
    ''' </summary>
    Public Function GetAlertasSumariosTerminadosAlunosSemNotas(ByVal IdEscola As Integer, ByVal AnoLetivo As Integer, ByVal FKProfessorParaFiltroSeNecessario As Integer, ByVal cnnStrUtilizadores As String) As List(Of DTOComunicaoAlertaParaInovarAlunos)
        Dim tService As New TurmaService
        Dim listaReturn As New List(Of DTOComunicaoAlertaParaInovarAlunos)

        Try
            Dim autorizacaoNotasPorDT As Boolean = False
            '#1 SE ESCOLA NAO TEM A AUTORIZACAO PELO DT ENTAO TERMINAR AQUI.
            Dim configEscola As New Configuracao(1)
            If configEscola.AutorizacaoNotasPeloDTHasValue AndAlso configEscola.AutorizacaoNotasPeloDT = True Then
                autorizacaoNotasPorDT = True
            End If

            If autorizacaoNotasPorDT = False Then
                Return listaReturn
            End If

            '#2 VERIFICAR TODAS AS TURMAS E DISCIPLINAS QUE JÁ ACABARAM E N TÊM TODOS OS SUMÁRIOS REGISTRADOS
            Dim strSql As String = "SELECT " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", MAX(" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & ") AS FKProfessor, " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", "
            strSql &= DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & " AS TemposConfig, COUNT(" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ") AS TemposSumario, "
            strSql &= ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " AS NomeModulo "
            strSql &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
            strSql &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.ProfessorSumario & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " AND  "
            strSql &= DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.Disciplina & " ON " & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
            strSql &= "WHERE (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) AND (" & Turma.AnoLectivoColumn.QualifiedName & " = @AnoLetivo) AND (" & OfertaCurricular.Fk_EscolaColumn.QualifiedName & " = @IdEscola) "

            ' The teacher key is added as a literal number, and 0 leaves the filter out.
            If FKProfessorParaFiltroSeNecessario <> 0 Then
                strSql &= "AND (" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & " = " & FKProfessorParaFiltroSeNecessario & ") "
            End If

            strSql &= "GROUP BY " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & ", "
            strSql &= ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " "

            Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.Parameter(Of Integer)("AnoLetivo", AnoLetivo), SQL.Parameter(Of Integer)("IdEscola", IdEscola))

            If dt.Rows.Count = 0 Then
                Return listaReturn
            End If
            ' A distribution module can span several rows, for example one per shift. Each module
            ' is therefore judged over all of its rows.
            Dim listaIdDistModulos As List(Of Integer) = dt.Distinct("Pk_DistribuicaoModulo").ToList
            Dim listaIDsDistModulosParaPesquisarNotas As New List(Of Integer)
            '#3 VERIFICAR SUMARIOS DADOS
            For Each fkDistrModulo As Integer In listaIdDistModulos
                '#VERIFICAR QTD TEMPOS DIST MODULO, QTD TEMPOS SUMARIOS REGISTRADOS
                Dim qtdTemposSumariosRegistrados As Integer = 0
                Dim qtdTemposConfigDistModulo As Integer = 0
                ' TemposConfig is part of the grouping, so it is the same on each row and the
                ' value from the last row read is used. The summary counts are added up across
                ' rows.
                Dim arrDrModulos As DataRow() = dt.Select("Pk_DistribuicaoModulo = " & fkDistrModulo & "")
                For Each drMod As DataRow In arrDrModulos
                    qtdTemposConfigDistModulo = drMod.Try("TemposConfig", 0)
                    qtdTemposSumariosRegistrados += drMod.Try("TemposSumario", 0)
                Next
                ' For example, with 20 configured slots, rows counting 12 and 9 give 21, which is
                ' at least 20, so the module is kept. Rows counting 12 and 7 give 19, so it is
                ' dropped.
                If qtdTemposSumariosRegistrados >= qtdTemposConfigDistModulo Then
                    listaIDsDistModulosParaPesquisarNotas.Add(fkDistrModulo)
                End If
            Next

            ' If no module has complete summaries, there is nothing to check and an empty list is
            ' returned.
            If listaIDsDistModulosParaPesquisarNotas.Count = 0 Then
                Return listaReturn
            End If

            '#4 VERIFICAR AS NOTAS DOS DIST MODULOS QUE ESTÃO COM "SUMÁRIOS DADOS"
            strSql = "SELECT " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & ", "
            strSql &= "MAX(ISNULL(" & LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ", 0)) AS NotaP, MAX(ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", 0)) AS NotaF "
            strSql &= "FROM " & Tables.LinhaMatricula & " INNER JOIN "
            strSql &= Tables.LinhaMatriculaModulo & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            strSql &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
            strSql &= "GROUP BY " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " "
            strSql &= "HAVING (" & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(listaIDsDistModulosParaPesquisarNotas, "") & ") "

            ' Nothing is bound as a parameter here, because the module IDs are already written
            ' into the IN list.
            Dim dtNotas As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.EmptyParam)

            If dtNotas.Rows.Count = 0 Then
                Return listaReturn
            End If

            ' These teacher keys come from every row of the first query, including modules that
            ' were not kept.
            Dim listaFKProfessorAtribuido As List(Of Integer) = dt.Distinct("FkProfessor").ToList
            '#5 IR A TBL UTILIZADORES BUSCAR OS E-MAILS DOS UTILIZADORES
            Dim dicUtils As Dictionary(Of Integer, String) = (New UtilizadoresService).GetListaEmailsUtilizadorDocente(listaFKProfessorAtribuido, cnnStrUtilizadores)

            '#6 PREPARAR DICIONARIO PARA OBTER DESCRICAO DO ANO
            Dim dicAno As New Dictionary(Of Integer, String)
            dicAno.Add(0, "")
            dicAno.Add(Ano._10ºAno, "1(10)")
            dicAno.Add(Ano._11ºAno, "2(11)")
            dicAno.Add(Ano._12ºAno, "3(12)")

            '#7 PREPARAR EMAILS PARA CADA PROFESSOR QUE TENHA TURMAS ONDE EXISTE ALUNOS SEM NA OU NF
            Dim dictMensagensParaEnviarPorEmailPorProfessor As New Dictionary(Of String, List(Of String))
            Dim listaIdDistModulosComNotaProvisoria As New List(Of Integer)
            For Each drNotas As DataRow In dtNotas.Rows
                Dim fkDistrModulo As Integer = drNotas.Try("FK_DistribuicaoModulo", 0)
                Dim notaP As Double = drNotas.Try("NotaP", 0.0)

                ' A module whose highest provisional grade is above zero already has grading under
                ' way, so it is recorded and gets no line.
                If notaP > 0 Then
                    If listaIdDistModulosComNotaProvisoria.Contains(fkDistrModulo) = False Then
                        listaIdDistModulosComNotaProvisoria.Add(fkDistrModulo)
                    End If
                    Continue For
                End If

                ' This module's rows from the first query supply the teacher and the class and
                ' module details.
                Dim arrDrTurmaProfessor As DataRow() = dt.Select("Pk_DistribuicaoModulo = " & fkDistrModulo & "")

                If arrDrTurmaProfessor Is Nothing OrElse arrDrTurmaProfessor.Count = 0 Then
                    Continue For
                End If

                ' The teacher comes from the first matching row only. Every row of the module is
                ' still listed under this teacher, even rows that report a different FKProfessor.
                Dim drTurmaProfessor As DataRow = arrDrTurmaProfessor(0)
                Dim FkProfessorAtribuido As Integer = drTurmaProfessor.Try("FKProfessor", 0)
                Dim emailProfessor As String = ""
                If dicUtils.ContainsKey(FkProfessorAtribuido) Then
                    emailProfessor = dicUtils(FkProfessorAtribuido)
                End If

                ' Modules whose teacher has no e-mail are skipped.
                If emailProfessor = "" Then
                    Continue For
                End If

                ' Because the module key is part of the map key, a teacher gets a separate alert
                ' for each module instead of one combined alert.
                Dim keyMessage As String = FkProfessorAtribuido & "##" & emailProfessor & "##" & fkDistrModulo

                Dim listaLinhasMsg As New List(Of String)

                '#PREPARAR MENSAGEM PARA ENVIAR
                For Each drProf As DataRow In arrDrTurmaProfessor
                    Dim FkAno As Integer = drProf.Try("FK_Ano", 0)
                    Dim Designacao As String = drProf.Try("Designacao", "")
                    Dim NomeExtenso As String = drProf.Try("NomeExtenso", "")
                    Dim CodigoModulo As String = drProf.Try("Codigo", "")
                    Dim designacaoModulo As String = drProf.Try("NomeModulo", "")

                    Dim strAnoTurma As String = ""
                    If dicAno.ContainsKey(FkAno) Then
                        strAnoTurma = dicAno(FkAno)
                    End If
                    ' A line looks like " » 1(10) A - <NomeExtenso> - (<Codigo>) <NomeModulo>".
                    ' Rows that produce the same text, such as the same module in two shifts, are
                    ' added once.
                    Dim strLinha As String = " » " & strAnoTurma & " " & Designacao & " - " & NomeExtenso & " - (" & CodigoModulo & ") " & designacaoModulo
                    If listaLinhasMsg.Contains(strLinha) = False Then
                        listaLinhasMsg.Add(strLinha)
                    End If
                Next

                If listaLinhasMsg.Count = 0 Then
                    Continue For
                End If

                If dictMensagensParaEnviarPorEmailPorProfessor.ContainsKey(keyMessage) = False Then
                    dictMensagensParaEnviarPorEmailPorProfessor.Add(keyMessage, New List(Of String)())
                End If

                ' AddRange adds to an existing list, so lines for the same key gathered in
                ' different passes accumulate.
                dictMensagensParaEnviarPorEmailPorProfessor(keyMessage).AddRange(listaLinhasMsg)
            Next


            'OBTER INFORMACAO TURMAS POR NOTA DO MODULO. DICIONARIO (KEY 1:ID PROF ~ KEY 2: EMAIL PROF ~ ID DIST MODULO). VALUE: LISTA DE LINHAS
            For Each keyMessage As String In dictMensagensParaEnviarPorEmailPorProfessor.Keys
                ' The key is split back into its three parts. Parts 0 and 2 are converted
                ' implicitly from String to Integer.
                Dim arrMessageSplit As String() = Split(keyMessage, "##")
                Dim IDProfessorAtribuido As Integer = arrMessageSplit(0)
                Dim emailProfessorAtribuido As String = arrMessageSplit(1)
                Dim IDDistModulo As Integer = arrMessageSplit(2)

                '#SE ESTE MODULO ESTA PERSENTE NA LISTA DE MODULOS QUE JA TEM NOTA PROVISORIA ENTAO NaO ENVIAR ESTA MENSAGEM.
                If listaIdDistModulosComNotaProvisoria.Contains(IDDistModulo) Then
                    Continue For
                End If

                '#CRIAR NOVA MENSAGEM DO BLOCO DE LINHAS PARA ENVIAR POR E-MAIL AO PROFESSOR
                Dim mensagemAviso As String = "Existe(m) módulos por avaliar: " & vbNewLine & String.Join(vbNewLine, dictMensagensParaEnviarPorEmailPorProfessor(keyMessage).ToArray)
                listaReturn.Add(New DTOComunicaoAlertaParaInovarAlunos(IDProfessorAtribuido, emailProfessorAtribuido, "Módulos por Avaliar", mensagemAviso))
            Next

        Catch ex As Exception
            Dim lservice As New LogService
            ' As in the director alerts, an error is only logged, and the alerts added before it
            ' are still returned.
            lservice.SaveLog("GET ALERTAS SUMARIOS TERMINADOS SEM NOTAS", "", ex.ToString, "", Nothing, "Galmelio", 0)
        End Try

        Return listaReturn
    End Function

End Class
End Namespace
