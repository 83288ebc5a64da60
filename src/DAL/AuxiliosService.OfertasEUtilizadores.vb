' Repairs school data and user accounts. Curricular offers whose order differs from their matrix
' are listed, and a chosen row can be corrected with a log entry. A base class's offers can be
' copied into another class, or into a new class created for a later school year, each with one
' turno and the base offer's modules. On the users database named by the "ConexaoUtilizadores" app
' setting, duplicate logins are listed. Chosen logins are copied to a timestamped table before the
' per-login checks. The school queries all go through the class's cnn connection, and the first
' method's rows carry the PK and both orders that the update method expects.
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports SubSonic
Imports System.Configuration
Imports System.Web.ApplicationServices
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data


Namespace DAL
Partial Public Class AuxiliosService

    ''' <summary>
    ''' Returns one row per offer whose Ordem differs from its matrix's Ordem. The inner joins
    ''' through M_OfertaTurno, M_LinhaMatricula and M_Matricula add no columns and act only as a
    ''' filter, so an offer with no enrolment line is left out. The GROUP BY folds the repeated rows
    ''' from several enrolments back into one row per offer.
    ''' </summary>
    Public Function GetOfertasCurricularesComOrdemDiferenteMatriz(ByVal AnoCurricular123 As Boolean) As List(Of DALDTOs.DTODisciplinasTurma)
        Dim util As New UtilService
        Dim lstCurric As New List(Of DALDTOs.DTODisciplinasTurma)

        Dim strSql As String = "SELECT M_OfertaCurricular.Ordem AS OrdemOferta, C_MatrizCurricular.Ordem AS OrdemMatriz, M_OfertaCurricular.PK_OfertaCurricular, M_Turma.FK_Ano, "
        strSql &= "M_Turma.AnoLectivo, M_Turma.Designacao, C_Disciplina.NomeExtenso "
        strSql &= "FROM M_OfertaCurricular INNER JOIN "
        strSql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        strSql &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular AND "
        strSql &= "M_OfertaCurricular.Ordem <> C_MatrizCurricular.Ordem INNER JOIN "
        strSql &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN "
        strSql &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        strSql &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        strSql &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        strSql &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        strSql &= "GROUP BY M_OfertaCurricular.Ordem, C_MatrizCurricular.Ordem, M_OfertaCurricular.PK_OfertaCurricular, C_Disciplina.NomeExtenso, M_OfertaCurricular.FK_Turma, "
        strSql &= "M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Disciplina.NomeExtenso "

        Dim dtsql As DataTable = SQL.Q(cnn, strSql)
        For Each r As DataRow In dtsql.Rows
            Dim DescTurma As String = ""
            ' The class label is the year description from UtilService, with AnoCurricular123
            ' passed through to pick its form, followed by the class designation. A missing FK_Ano
            ' or Designacao falls back to 0 or "" through Try.
            DescTurma = UtilService.GetDescricaoAnoCurricular(r.Try("FK_Ano", 0), AnoCurricular123) & " " & r.Try("Designacao", "")
            ' Constructor arguments are positional: offer order first, discipline name, school
            ' year, matrix order fifth, class label sixth and the offer PK eighth. The remaining
            ' slots get 0 or "".
            lstCurric.Add(New DALDTOs.DTODisciplinasTurma(r.Try("OrdemOferta", 0), r.Try("NomeExtenso", ""), r.Try("AnoLectivo", 0), 0, r.Try("OrdemMatriz", 0), DescTurma, "", r.Try("PK_OfertaCurricular", 0), 0, "", 0))
        Next

        Return lstCurric
    End Function
    ''' <summary>
    ''' Sets the offer's Ordem to the matrix order. OrdemOferta is used only in the log text, e.g.
    ''' PK 57 moved from 3 to 2 logs "Atualizou PKOfertaCurricular:57 De:3 Para:2". The update runs
    ''' first, so a failing update leaves no log entry.
    ''' </summary>
    Public Sub UpdateOrdemErradaOfertaCurricular(ByVal PKOfertaCurricular As Integer, ByVal OrdemMatriz As Integer, ByVal OrdemOferta As Integer, LogUtilizador As String, EnderecoIP As String)
        Dim strSql As String = ""
        Dim logService As New LogService

        strSql = "UPDATE M_OfertaCurricular SET Ordem = @OrdemMatriz WHERE (PK_OfertaCurricular = @PKOfertaCurricular) "
        SQL.X(cnn, strSql, SQL.Parameter(Of Integer)("OrdemMatriz", OrdemMatriz), SQL.Parameter(Of Integer)("PKOfertaCurricular", PKOfertaCurricular))
        logService.SaveLog("AUXILIO ORDEM ERRADA OFERTA CURRICULAR", EnderecoIP, "Atualizou PKOfertaCurricular:" & PKOfertaCurricular & " De:" & OrdemOferta & " Para:" & OrdemMatriz, "", Nothing, LogUtilizador, PKOfertaCurricular)
    End Sub
    ''' <summary>
    ''' Works in two modes. With a positive target class id, all work is handed to
    ''' CreateTurmaNaoExisteNaOfertaCurricular. Otherwise a new class is created for
    ''' AnoLetivoNovaTurma with the base class's NumeroOfertaCurso, and the base class's offers are
    ''' copied into it.
    ''' </summary>
    Public Sub CreateTurmaNaoExisteNaOfertaCurso(ByVal IDTurmaBase As Integer, ByVal AnoLetivoNovaTurma As Integer, ByVal IDTurmaFaltaOfCurricular As Integer)
        If IDTurmaFaltaOfCurricular > 0 Then
            CreateTurmaNaoExisteNaOfertaCurricular(IDTurmaBase, IDTurmaFaltaOfCurricular)
        Else
            Dim strSql As String = ""
            Dim util As New UtilService
            Dim curService As New CursoServiceNew
            Dim turmaBase As New Turma(IDTurmaBase)

            ' A base class id that loads nothing (IsNew) ends the call without any change.
            If Not turmaBase.IsNew Then
                ' A class with the same school year and course number blocks creation, so repeated
                ' calls create at most one class per year and course. The same query is run again
                ' after the insert to read the new key.
                Dim sqlExisteTurma = "SELECT PK_Turma FROM M_Turma WHERE (AnoLectivo = @AnoLetivoNovaTurma) AND (NumeroOfertaCurso = " & turmaBase.NumeroOfertaCurso & ") GROUP BY PK_Turma"
                Dim dtTurmaUpdate As DataTable = SQL.Q(cnn, sqlExisteTurma, SQL.Parameter(Of Integer)("AnoLetivoNovaTurma", AnoLetivoNovaTurma))
                If dtTurmaUpdate.Rows.Count = 0 Then
                    strSql = "insert into M_Turma (FK_Ano, AnoLectivo, Designacao, NumeroOfertaCurso, FK_ProfessorDirectorTurma, FK_ProfessorDirectorCurso, CreatedOn, CreatedBy, "
                    strSql &= "ModifiedOn, ModifiedBy, DTDiaSemanaAtende, FK_TempoLectivoDTTempoAtende, FK_EscolaAgrupamento, ExportarTurmaParaMISI, ExportarFSE) "
                    ' The new class gets the base class's FK_Ano plus one, an empty designation,
                    ' no directors, and FK_EscolaAgrupamento 1. Its audit columns are stamped with
                    ' the helper's label.
                    strSql &= "values (" & turmaBase.Fk_Ano + 1 & ", @AnoLetivoNovaTurma, '', " & turmaBase.NumeroOfertaCurso & ", 0, 0, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', 0, 0, 1, 0, 1)"
                    SQL.X(cnn, strSql, SQL.Parameter(Of Integer)("AnoLetivoNovaTurma", AnoLetivoNovaTurma))

                    Dim PKTurmaNova As Integer = 0
                    ' The first row of the repeated lookup is taken as the new class's key. If the
                    ' lookup returns nothing, no offers are copied.
                    dtTurmaUpdate = SQL.Q(cnn, sqlExisteTurma, SQL.Parameter(Of Integer)("AnoLetivoNovaTurma", AnoLetivoNovaTurma))
                    If dtTurmaUpdate.Rows.Count <> 0 Then
                        PKTurmaNova = CInt(dtTurmaUpdate.Rows(0)(0))

                        'Crate turma da disciplina em falta ---------------------------------------------------
                        strSql = "SELECT PK_OfertaCurricular, FK_DistribuicaoCurricular, M_OfertaCurricular.Ordem, FK_MatrizCurricular "
                        strSql &= "FROM M_OfertaCurricular INNER JOIN "
                        strSql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
                        strSql &= "WHERE (FK_Turma = @IDTurmaBase)"
                        ' Reads every offer of the base class together with its matrix, because
                        ' the new distribution is found by matrix.
                        dtTurmaUpdate = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("IDTurmaBase", IDTurmaBase))
                        Dim AnoCurricular As Integer = 0
                        Dim turmaTmp As New Turma(PKTurmaNova)
                        ' Maps the new class's year to curricular year 1, 2 or 3. Any other year
                        ' leaves AnoCurricular at 0, and 0 is then passed to the distribution
                        ' lookup.
                        Select Case turmaTmp.Fk_Ano
                            Case Ano._10ºAno
                                AnoCurricular = 1
                            Case Ano._11ºAno
                                AnoCurricular = 2
                            Case Ano._12ºAno
                                AnoCurricular = 3
                        End Select

                        For Each r As DataRow In dtTurmaUpdate.Rows
                            Dim FK_MatrizCurricular As Integer = r.Try("FK_MatrizCurricular", 0)

                            Dim PKNewDistCur As Integer = 0
                            ' Looks up the distribution for the same matrix at the new curricular
                            ' year. Unlike the other copy path, nothing is created here when it is
                            ' missing, so the returned value goes straight into the insert.
                            PKNewDistCur = curService.GetPKDistribuicaoCurricular(FK_MatrizCurricular, AnoCurricular)

                            strSql = "insert into M_OfertaCurricular (FK_DistribuicaoCurricular, CargaHoraria, Ordem, NumMaximoFaltas, FK_Turma, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, NumMaxFaltInjustificadas) "
                            ' Only the base offer's Ordem is carried over. Hours and absence
                            ' limits start at 0, and FK_Escola is 1.
                            strSql &= "VALUES (" & PKNewDistCur & " , 0, " & r.Try("Ordem", 0) & ",	0,	" & PKTurmaNova & ", 1, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', 0)"
                            SQL.X(cnn, strSql)
                            Dim UltimoPK As Integer = 0
                            ' The new offer's key is read as the highest PK_OfertaCurricular right
                            ' after the insert.
                            strSql = "SELECT MAX(PK_OfertaCurricular) AS Ultimo FROM M_OfertaCurricular "
                            Dim dtUltimo As DataTable = SQL.Q(cnn, strSql)
                            If dtUltimo.Rows.Count <> 0 Then
                                UltimoPK = CInt(dtUltimo.Rows(0)(0))
                            End If

                            strSql = "SELECT FK_OfertaCurricular "
                            strSql &= "FROM M_OfertaTurno "
                            strSql &= "WHERE (FK_OfertaCurricular = @PKOfertaNova)"
                            Dim dtOfertaTurno As DataTable = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("PKOfertaNova", UltimoPK))

                            ' Adds turno number 1 only when the offer has none, so each copied
                            ' offer ends with at least one turno.
                            If dtOfertaTurno.Rows.Count = 0 Then
                                strSql = "INSERT INTO M_OfertaTurno (FK_OfertaCurricular, Numero, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                                strSql &= "VALUES (" & UltimoPK & ", 1, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO')"
                                SQL.X(cnn, strSql)
                            End If

                            ' The modules are read from the base offer, using the row's
                            ' PK_OfertaCurricular, and are attached to the new offer. Ordem,
                            ' Numero and hours are reset to 0 and Precedencia to NULL.
                            strSql = "SELECT FK_ModuloCurricular "
                            strSql &= "FROM M_DistribuicaoModulo "
                            strSql &= "WHERE (FK_OfertaCurricular = " & r.Try("PK_OfertaCurricular", 0) & ")"
                            Dim dtMod As DataTable = SQL.Q(cnn, strSql)
                            For Each rMod As DataRow In dtMod.Rows
                                strSql = "INSERT INTO M_DistribuicaoModulo (FK_OfertaCurricular, FK_ModuloCurricular, Ordem, Precedencia, Numero, CargaHoraria, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, CargaHorariaTempos) "
                                strSql &= "VALUES (" & UltimoPK & ", " & rMod.Try("FK_ModuloCurricular", 0) & ", 0, NULL, 0, 0, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', 0)"
                                SQL.X(cnn, strSql)
                            Next
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each offer of the base class, makes sure the target class has a matching offer with a
    ''' turno. Missing offers are created with their distribution and modules. Both ids must be
    ''' positive, or nothing happens.
    ''' </summary>
    Public Sub CreateTurmaNaoExisteNaOfertaCurricular(ByVal IDTurmaBase As Integer, ByVal IDTurmaEmFalta As Integer)

        Dim strSql As String = ""
        Dim util As New UtilService
        If IDTurmaBase > 0 AndAlso IDTurmaEmFalta > 0 Then

            Dim curService As New CursoServiceNew

            'Primeira parte colocar as disciplinas que faltam de uma turma ------------------------
            Dim AnoCurricular As Integer = 0
            Dim turmaTmp As New Turma(IDTurmaEmFalta)
            ' Maps the target class's year to curricular year 1 to 3, as in the course-copy path.
            ' Other years leave 0.
            Select Case turmaTmp.Fk_Ano
                Case Ano._10ºAno
                    AnoCurricular = 1
                Case Ano._11ºAno
                    AnoCurricular = 2
                Case Ano._12ºAno
                    AnoCurricular = 3
            End Select

            ' Reads the base class's offers with the discipline and matrix needed to find or
            ' create the target's counterpart.
            strSql = "SELECT PK_OfertaCurricular, FK_DistribuicaoCurricular, M_OfertaCurricular.Ordem, FK_Disciplina, PK_MatrizCurricular "
            strSql &= "FROM M_OfertaCurricular INNER JOIN "
            strSql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
            strSql &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
            strSql &= "WHERE (FK_Turma = @IDTurmaBase)"
            Dim dtOfertaCurricular As DataTable
            dtOfertaCurricular = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("IDTurmaBase", IDTurmaBase))

            For Each r As DataRow In dtOfertaCurricular.Rows
                Dim FK_Disciplina As Integer = r.Try("FK_Disciplina", 0)
                Dim FK_MatrizCurricular As Integer = r.Try("PK_MatrizCurricular", 0)

                ' When the target already has this discipline and matrix, only a missing turno is
                ' added, and no offer or module is copied.
                Dim existeTurma As Boolean = curService.CheckTurmaExisteNaOfertaCurricular(IDTurmaEmFalta, FK_Disciplina, FK_MatrizCurricular)
                If existeTurma Then
                    'ADD o turno, so por causa das alterações no horario
                    'Turma EM FALTA
                    strSql = "SELECT PK_OfertaCurricular "
                    strSql &= "FROM M_OfertaCurricular INNER JOIN "
                    strSql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
                    strSql &= "WHERE (FK_Turma = @IDTurmaEmFalta) AND (FK_MatrizCurricular = @FKMatriz) "
                    ' Finds the target's existing offer by matrix. Only the first match gets the
                    ' turno check.
                    Dim dtTurmaEmFalta As DataTable = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("IDTurmaEmFalta", IDTurmaEmFalta), SQL.Parameter(Of Integer)("FKMatriz", FK_MatrizCurricular))
                    If dtTurmaEmFalta.Rows.Count > 0 Then
                        Dim PK_OfertaCurricular As Integer = dtTurmaEmFalta.Rows(0).Try("PK_OfertaCurricular", 0)

                        strSql = "SELECT FK_OfertaCurricular "
                        strSql &= "FROM M_OfertaTurno "
                        strSql &= "WHERE (FK_OfertaCurricular = @FKOferta)"
                        Dim dtOfertaTurno As DataTable = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("FKOferta", PK_OfertaCurricular))
                        If dtOfertaTurno.Rows.Count = 0 Then
                            strSql = "INSERT INTO M_OfertaTurno (FK_OfertaCurricular, Numero, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                            strSql &= "VALUES (" & PK_OfertaCurricular & ", 1, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO')"
                            SQL.X(cnn, strSql)
                        End If
                    End If
                Else

                    Dim PKDistCur As Integer = 0
                    ' Looks for the distribution at the target's curricular year. When it is
                    ' missing, the previous year's distribution row is copied with Ano replaced,
                    ' then looked up again. E.g. year 3 missing and year 2 present gives an
                    ' INSERT...SELECT of the year-2 row as Ano 3. If both are missing, PKDistCur
                    ' stays 0.
                    PKDistCur = curService.GetPKDistribuicaoCurricular(FK_MatrizCurricular, AnoCurricular)

                    If PKDistCur = 0 Then
                        Dim PKDistCurAnoTrasObj As Integer = curService.GetPKDistribuicaoCurricular(FK_MatrizCurricular, AnoCurricular - 1)
                        If PKDistCurAnoTrasObj <> 0 Then
                            strSql = "INSERT INTO C_DistribuicaoCurricular (FK_MatrizCurricular, Ano, Ordem, CargaHorariaMaxima, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                            strSql &= "SELECT FK_MatrizCurricular, " & AnoCurricular & " AS Ano, Ordem, CargaHorariaMaxima, FK_Escola, GETDATE() AS CreatedOn, 'AUXILIO INOVAR TURMA NAO EXISTE CURSO' AS CreatedBy, GETDATE() AS ModifiedOn, 'AUXILIO INOVAR TURMA NAO EXISTE CURSO' AS ModifiedBy "
                            strSql &= "FROM C_DistribuicaoCurricular "
                            strSql &= "WHERE (PK_DistribuicaoCurricular = " & PKDistCurAnoTrasObj & ") "
                            SQL.X(cnn, strSql)

                            PKDistCur = curService.GetPKDistribuicaoCurricular(FK_MatrizCurricular, AnoCurricular)
                        End If
                    End If

                    strSql = "insert into M_OfertaCurricular (FK_DistribuicaoCurricular, CargaHoraria, Ordem, NumMaximoFaltas, FK_Turma, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, NumMaxFaltInjustificadas) "
                    ' The offer gets the base row's Ordem and the target class. Its audit label
                    ' ends in OFERTA, while the turno and module rows below use the CURSO label.
                    strSql &= "VALUES (" & PKDistCur & " , 0,	" & r.Try("Ordem", 0) & ",	0,	" & IDTurmaEmFalta & ", 1, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE OFERTA', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE OFERTA', 0)"
                    SQL.X(cnn, strSql)
                    Dim UltimoPK As Integer = 0
                    ' The highest PK_OfertaCurricular is taken as the offer just inserted.
                    strSql = "SELECT MAX(PK_OfertaCurricular) AS Ultimo FROM M_OfertaCurricular "
                    Dim dtUltimo As DataTable = SQL.Q(cnn, strSql)
                    If dtUltimo.Rows.Count <> 0 Then
                        UltimoPK = CInt(dtUltimo.Rows(0)(0))
                    End If

                    ' Checks for an existing turno before inserting turno 1, so a rerun does not
                    ' add a second one for the same offer.
                    strSql = "SELECT FK_OfertaCurricular "
                    strSql &= "FROM M_OfertaTurno "
                    strSql &= "WHERE (FK_OfertaCurricular = @PKOfertaNova)"
                    Dim dtOfertaTurno As DataTable = SQL.Q(cnn, strSql, SQL.Parameter(Of Integer)("PKOfertaNova", UltimoPK))

                    If dtOfertaTurno.Rows.Count = 0 Then
                        strSql = "INSERT INTO M_OfertaTurno (FK_OfertaCurricular, Numero, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                        strSql &= "VALUES (" & UltimoPK & ", 1, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO')"
                        SQL.X(cnn, strSql)
                    End If

                    ' Copies the base offer's modules to the new offer, with order, number,
                    ' precedence and hours reset as in the course-copy path.
                    strSql = "SELECT FK_ModuloCurricular "
                    strSql &= "FROM M_DistribuicaoModulo "
                    strSql &= "WHERE (FK_OfertaCurricular = " & r.Try("PK_OfertaCurricular", 0) & ")"
                    Dim dtMod As DataTable = SQL.Q(cnn, strSql)
                    For Each rMod As DataRow In dtMod.Rows
                        strSql = "INSERT INTO M_DistribuicaoModulo (FK_OfertaCurricular, FK_ModuloCurricular, Ordem, Precedencia, Numero, CargaHoraria, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, CargaHorariaTempos) "
                        strSql &= "VALUES (" & UltimoPK & ", " & rMod.Try("FK_ModuloCurricular", 0) & ", 0, NULL, 0, 0, GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', GETDATE(), 'AUXILIO INOVAR TURMA NAO EXISTE CURSO', 0)"
                        SQL.X(cnn, strSql)
                    Next

                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Finds a Log row whose Tipo equals the given text. When none exists it returns 1 January 1900
    ''' as a "never" value, otherwise that row's creation date with the time removed.
    ''' </summary>
    Public Function GetDataAtualizacaoUtilizadores() As Date
        Dim lg As New Log(Log.Columns.Tipo, "Cenas dos utilizadores")
        If lg.IsNew Then
            Return New Date(1900, 1, 1).Date
        Else
            Return lg.CreatedOn.Date
        End If
    End Function
    ''' <summary>
    ''' Returns one row per suspect login: exact duplicates with their count, then logins matched by
    ''' trimming spaces, added with Repeticoes -1 and the other login in LoginsComEspacos. Any
    ''' exception is passed on to the caller.
    ''' </summary>
    Public Function GetUtilizadoresDuplicados() As DataTable

        ' Exact duplicates come from GROUP BY with HAVING, with Repeticoes as their count. The
        ' CAST adds an empty LoginsComEspacos column so rows added later share the same
        ' three-column shape. These queries use the users connection string, not cnn.
        Dim strSql As String = "SELECT Login, COUNT(Login) AS Repeticoes, CAST('' AS VARCHAR(255)) AS LoginsComEspacos FROM Utilizador GROUP BY Login HAVING (COUNT(Login) > 1) "
        Dim connStrUsers As String = ConfigurationManager.AppSettings("ConexaoUtilizadores")
        Dim utilServ As New UtilService
        Dim lista As New DataTable
        Try
            Dim dtDuplicados As DataTable = SQL.Q(connStrUsers, strSql)
            lista = dtDuplicados

            Dim listaNoVal As New List(Of String)
            ' Seeds the list of already-reported logins with the exact duplicates, so the space
            ' checks below add each login at most once.
            listaNoVal = lista.Distinct(Of String)("Login").ToList

            'Procurar utilizadores com espaços antes ou depois
            strSql = "select * from utilizador AS U where (login in (select  ltrim(login) from utilizador where pk_utilizador <> u.PK_Utilizador))"
            ' Selects users whose login equals the left-trimmed login of another user, e.g. 'ana'
            ' is returned when ' ana' exists.
            dtDuplicados = SQL.Q(connStrUsers, strSql)
            For Each r As DataRow In dtDuplicados.Rows
                'primeiro nivel de adicção de espaços
                strSql = "select * from utilizador where (login like '%' + @Login + '%') AND (PK_Utilizador <> " & r.Try("PK_Utilizador", 0) & ")"
                ' The LIKE with wildcards on both sides finds other users whose login contains
                ' this one, with apostrophes stripped from the parameter. Only the first match is
                ' recorded, e.g. ('ana', -1, ' ana'). Later matches find the login already listed.
                Dim dtUserValid As DataTable = SQL.Q(connStrUsers, strSql, SQL.Parameter(Of String)("Login", Replace(r("Login"), "'", "")))
                For Each rUser As DataRow In dtUserValid.Rows
                    If listaNoVal.Contains(r.Try("Login", "")) Then
                    Else
                        'ADD to the next table
                        lista.Rows.Add(r.Try("Login", ""), -1, rUser.Try("Login"))
                        listaNoVal.Add(r.Try("Login", ""))
                    End If
                Next
                ' Commits the added rows so they end in the Unchanged state before the caller
                ' receives the table.
                lista.AcceptChanges()
            Next

            'Procurar utilizadores com espaços antes ou depois
            strSql = "select * from utilizador AS U where (login in (select  rtrim(login) from utilizador where pk_utilizador <> u.PK_Utilizador))"
            ' Same pass for right-trimmed logins, e.g. 'ana' against 'ana '. The shared list keeps
            ' a login already reported by the first pass from being added again.
            dtDuplicados = SQL.Q(connStrUsers, strSql)
            For Each r As DataRow In dtDuplicados.Rows
                'primeiro nivel de adicção de espaços
                strSql = "select * from utilizador where (login like '%' + @Login + '%') AND (PK_Utilizador <> " & r.Try("PK_Utilizador", 0) & ")"
                Dim dtUserValid As DataTable = SQL.Q(connStrUsers, strSql, SQL.Parameter(Of String)("Login", Replace(r("Login"), "'", "")))
                For Each rUser As DataRow In dtUserValid.Rows
                    If listaNoVal.Contains(r.Try("Login", "")) Then
                    Else
                        'ADD to the next table
                        lista.Rows.Add(r.Try("Login", ""), -1, rUser.Try("Login"))
                        listaNoVal.Add(r.Try("Login", ""))
                    End If
                Next
                lista.AcceptChanges()
            Next

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs in a fixed order: copy the affected users and their profiles to a new table, run
    ''' VerificaUtilizador for each given login, then CorrigeDocentesDuplicados with DiaAtualizacao.
    ''' The copy is therefore taken before any per-login change.
    ''' </summary>
    Public Sub DeleteUtilizadoresDuplicados(ByVal ListaLogins As List(Of String), ByVal DiaAtualizacao As Date)
        Dim strSql As String = ""
        Dim connStrUsers As String = ConfigurationManager.AppSettings("ConexaoUtilizadores")
        Dim utilServ As New UtilService

        'Download to Tmp table
        strSql = "SELECT Utilizador.*, UtilizadorNoPerfil.PK_UtilizadorNoPerfil,UtilizadorNoPerfil.FK_Utilizador,UtilizadorNoPerfil.FK_PerfilDaAplicacao,PerfilDaAplicacao.*, Aplicacao.PK_Aplicacao,Aplicacao.Nome AS NomeAplicacao "
        ' The table name comes from the current clock without zero padding, e.g. 14:05:09 gives
        ' TMP_AuxilioProfissional_14_5_9. SELECT INTO creates that table and fails if a table with
        ' the name already exists.
        strSql &= "INTO TMP_AuxilioProfissional_" & DateTime.Now.Hour & "_" & DateTime.Now.Minute & "_" & DateTime.Now.Second & " "
        strSql &= "FROM Utilizador left JOIN "
        strSql &= "UtilizadorNoPerfil ON Utilizador.PK_Utilizador = UtilizadorNoPerfil.FK_Utilizador left JOIN "
        strSql &= "PerfilDaAplicacao ON UtilizadorNoPerfil.FK_PerfilDaAplicacao = PerfilDaAplicacao.PK_PerfilDaAplicacao left JOIN "
        strSql &= "Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao "
        ' Only logins that are exact duplicates and also in ListaLogins are copied. Logins
        ' reported only through the space checks are not copied, since their text is not repeated.
        ' The left joins keep users who have no profile.
        strSql &= "WHERE (Utilizador.Login in (SELECT Login "
        strSql &= "FROM Utilizador "
        strSql &= "GROUP BY Login "
        strSql &= "HAVING (COUNT(Login) > 1))) AND (Login IN " & UtilService.BuildIN(ListaLogins) & ") "
        SQL.X(connStrUsers, strSql)

        ' Each login is passed to VerificaUtilizador one at a time, in list order, with the users
        ' connection string.
        For a As Integer = 0 To ListaLogins.Count - 1
            VerificaUtilizador(ListaLogins(a), connStrUsers)
        Next

        ' CorrigeDocentesDuplicados runs once, after every login has been checked.
        CorrigeDocentesDuplicados(DiaAtualizacao)
    End Sub

End Class
End Namespace
