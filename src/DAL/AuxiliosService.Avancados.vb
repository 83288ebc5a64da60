' Clears the ASE escalão and family-allowance escalão of a school year's enrolments, reports users
' that share one teacher record, sets both values on one enrolment from a CSV import, and finds
' courses whose students also appear in another course offering. The clearing routines read every
' matching enrolment first, then write a log entry and an update for each row in turn. Course
' detection runs in three layers: the two-argument GetListaTurmasCursosComAlunosMaisQueUmaOferta
' collects offering numbers and fills 10th/11th/12th-year turma slots. It passes those slots to
' the five-argument overload, which asks GetListaAlunosTurmasCursosComMaisQueUmaOferta whether
' students are shared. The queries run on the class's cnn connection.
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports BriteRix.DALENUM

Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Exceptions
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class AuxiliosService

#Region "AUXILIOS AVANCADOS 30 SETEMBRO"

#Region "APAGAR ESCALOES"

    ''' <summary>
    ''' apaga os escaloes caixa as matriculas de um ano letivo
    ''' </summary>
    ''' <param name="AnoLetivo"></param>
    ''' <param name="EnderecoIP"></param>
    ''' <param name="UtilizadorLog"></param>
    ''' <remarks></remarks>
    Public Sub DeleteEscaloes(ByVal AnoLetivo As Integer, ByVal EnderecoIP As String, ByVal UtilizadorLog As String)
        ' Rows come from joining offering, shift, enrolment line and enrolment. An enrolment
        ' linked to several shifts of the year therefore appears once per line and is logged once
        ' per row.
        Dim utilDAO As New UtilService
        Dim LogDAO As New LogService
        Dim PKMatricula As Integer
        Dim FKAluno As Integer
        Dim Turma As Integer
        Dim Escalao As String
        Dim Descricao As String
        Dim SQL As String = ""

        'lista das matriculas dos alunos daquele ano curricular com escalulo ASE dos alunos
        SQL = "SELECT M_Matricula.PK_Matricula, M_Matricula.FK_Aluno, M_Matricula.EscalaoAse, M_OfertaCurricular.FK_Turma "
        SQL = SQL + "FROM M_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula "
        ' Rows already blank are skipped. NULL values are skipped too, because comparing NULL with
        ' '' yields unknown in SQL, so only enrolments with a non-empty escalão are selected.
        SQL = SQL + "WHERE (M_Turma.AnoLectivo = @AnoLetivo) AND (M_Matricula.EscalaoAse <> '') "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                   GalmelioMais.Core.SQL.Parameter("AnoLetivo", AnoLetivo))

        For Each dr As DataRow In dt.Rows

            ' Values come through Try with a default of 0 or "". They feed only the log text,
            ' apart from PKMatricula, which also keys the update.
            PKMatricula = dr.Try("PK_Matricula", 0)
            FKAluno = dr.Try("FK_Aluno", 0)
            Turma = dr.Try("FK_Turma", 0)
            Escalao = dr.Try("EscalaoAse", "")

            ' Example: enrolment 15, student 7, turma 3, escalão "A" gives "Apagou Escalao
            ' PKMatricula: 15, FKALuno: 7, FKTurma: 3, Escalao: A ".
            Descricao = "Apagou Escalao PKMatricula: " + PKMatricula.ToString + ", FKALuno: " + FKAluno.ToString + ", FKTurma: " + Turma.ToString + ", Escalao: " + Escalao + " "
            'grava log
            LogDAO.SaveLog("APAGOU ESCALOES ANO LETIVO", EnderecoIP, Descricao, "", Nothing, UtilizadorLog, PKMatricula)

            ' The log entry is written before this update runs. If the update throws, a log entry
            ' already exists for a change that did not happen, and the loop stops with earlier
            ' rows already cleared.
            SQL = "update M_Matricula set M_Matricula.EscalaoAse = '' " + _
                   "WHERE (PK_Matricula = " + PKMatricula.ToString + ") "
            GalmelioMais.Core.SQL.X(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)
        Next

    End Sub

#End Region

    ''' <summary>
    ''' apaga os abonos DE FAMILIA caixa as matriculas de um ano letivo
    ''' </summary>
    ''' <param name="AnoLetivo"></param>
    ''' <param name="EnderecoIP"></param>
    ''' <param name="UtilizadorLog"></param>
    ''' <remarks></remarks>
    Public Sub DeleteAbonoFamilia(ByVal AnoLetivo As Integer, ByVal EnderecoIP As String, ByVal UtilizadorLog As String)
        ' Same shape as DeleteEscaloes, but for the numeric EscalaoAbonoFamilia column, which is
        ' reset to 0 instead of ''.
        Dim utilDAO As New UtilService
        Dim LogDAO As New LogService
        Dim PKMatricula As Integer
        Dim FKAluno As Integer
        Dim Turma As Integer
        Dim Descricao As String
        Dim SQL As String = ""

        'lista das matriculas dos alunos daquele ano curricular com escalulo ASE dos alunos
        SQL = "SELECT M_Matricula.PK_Matricula, M_Matricula.FK_Aluno, M_Matricula.EscalaoAbonoFamilia, M_OfertaCurricular.FK_Turma "
        SQL = SQL + "FROM M_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula "
        ' ISNULL maps NULL to 0, so NULL and 0 are both skipped. Example: values NULL, 0 and 2
        ' select only the row holding 2.
        SQL = SQL + "WHERE (M_Turma.AnoLectivo = @AnoLetivo) AND (ISNULL(M_Matricula.EscalaoAbonoFamilia,0) <> 0) "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                    GalmelioMais.Core.SQL.Parameter("AnoLetivo", AnoLetivo))

        For Each dr As DataRow In dt.Rows

            PKMatricula = dr.Try("PK_Matricula", 0)
            FKAluno = dr.Try("FK_Aluno", 0)
            Turma = dr.Try("FK_Turma", 0)
            ' The column is read as Integer, so the log shows the numeric value, e.g. "Abono: 2 ".
            Dim AbonoFamilia As Integer = dr.Try("EscalaoAbonoFamilia", 0)

            Descricao = "Apagou Abono Familia PKMatricula: " + PKMatricula.ToString + ", FKALuno: " + FKAluno.ToString + ", FKTurma: " + Turma.ToString + ", Abono: " + AbonoFamilia.ToString + " "
            'grava log
            LogDAO.SaveLog("APAGOU ABONO FAMILIA ANO LETIVO", EnderecoIP, Descricao, "", Nothing, UtilizadorLog, PKMatricula)

            ' Writing 0 also makes the row fail the selection filter on a later run, so repeating
            ' the routine finds nothing left to log.
            SQL = "update M_Matricula set M_Matricula.EscalaoAbonoFamilia = 0 " + _
                   "WHERE (PK_Matricula = " + PKMatricula.ToString + ") "
            GalmelioMais.Core.SQL.X(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)
        Next

    End Sub

    ''' <summary>
    ''' retorna uma string com o nome do utilizador, login e nome do professor caso exista mais que um utilizador por docente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUtilizadoresComMesmoProfessor() As String
        ' Works in two stages: first it finds the teacher keys used by more than one user, then it
        ' lists the users of each key. Text is appended per user.
        Dim utilDAO As New UtilService
        Dim retorno As String = ""
        Dim SQL As String = ""

        SQL = "SELECT RM_Utilizador.FK_Professor "
        SQL = SQL + "FROM RM_Utilizador INNER JOIN P_Professor ON RM_Utilizador.FK_Professor = P_Professor.PK_Professor "
        SQL = SQL + "GROUP BY RM_Utilizador.FK_Professor "
        ' HAVING drops key 0 and keeps keys counted at least twice. The inner join also drops
        ' users whose FK_Professor matches no P_Professor row.
        SQL = SQL + "HAVING (RM_Utilizador.FK_Professor <> 0) AND (COUNT(RM_Utilizador.FK_Professor) > 1) "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                    GalmelioMais.Core.SQL.EmptyParam)

        For Each dr As DataRow In dt.Rows

            SQL = "SELECT RM_Utilizador.NomeUtilizador, RM_Utilizador.Login, P_Professor.Nome "
            SQL = SQL + "FROM RM_Utilizador INNER JOIN P_Professor ON RM_Utilizador.FK_Professor = P_Professor.PK_Professor "
            ' The key from the first query is inserted into the text, so each duplicated teacher
            ' costs one extra query.
            SQL = SQL + "WHERE (RM_Utilizador.FK_Professor = " + dr.Try("FK_Professor", 0).ToString + ") "
            Dim dtUtilizadoresComMesmoFKProfessor As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                                              GalmelioMais.Core.SQL.EmptyParam)
            For Each drUtilizadoresComMesmoFKProfessor As DataRow In dtUtilizadoresComMesmoFKProfessor.Rows
                Dim NomeUtilizador As String = drUtilizadoresComMesmoFKProfessor.Try("NomeUtilizador", "")
                Dim LoginUtilizador As String = drUtilizadoresComMesmoFKProfessor.Try("Login", "")
                Dim NomeDocente As String = drUtilizadoresComMesmoFKProfessor.Try("Nome", "")
                ' Each user adds a block of three lines followed by a star separator. Two users of
                ' one teacher give two blocks with the teacher name repeated in each.
                retorno = retorno + "Nome Utilizador : '" + NomeUtilizador + "'"
                retorno = retorno + vbCrLf + "Login Utilizador : '" + LoginUtilizador + "'"
                retorno = retorno + vbCrLf + "Docente: '" + NomeDocente + "'" + vbCrLf + "*******************************************************" + vbCrLf

            Next

        Next

        ' Returns an empty string when no teacher has more than one user.
        Return retorno

    End Function

    ''' <summary>
    ''' actualiza o escalao sase de uma matricula importando com por csv
    ''' </summary>
    ''' <param name="FKMatricula"></param>
    ''' <param name="Escalao"></param>
    ''' <remarks></remarks>
    Public Sub UpdateEscaloesSasePorCSV(ByVal FKMatricula As Integer, ByVal Escalao As String, ByVal AbonoFamilia As Integer, ByVal EnderecoIP As String, ByVal Utilizador As String)
        ' Loads the enrolment by key; IsNew False means a stored row was found. For an unknown key
        ' nothing is changed and no log entry is written.
        Dim Cmatricula As New Matricula(FKMatricula)

        If Cmatricula.IsNew = False Then
            Cmatricula.EscalaoAse = Escalao
            Cmatricula.EscalaoAbonoFamilia = AbonoFamilia
            ' Both values are set before a single Save. The log is written after it, so a Save
            ' that throws leaves no log entry.
            Cmatricula.Save("AUXILIO IMPORTAR ESCALOES CSV")
            'grava log
            Dim LogDAO As New LogService
            LogDAO.SaveLog("AUXILIO IMPORTAR ESCALOES CSV", EnderecoIP, "ALTEROU MATRICULA PK: " + Cmatricula.Pk_Matricula.ToString + " ESCALAO: " + Escalao + " ABONO FAMILIA: " + AbonoFamilia.ToString, "", Nothing, Utilizador, Cmatricula.Pk_Matricula)
        End If
    End Sub

    ''' <summary>
    ''' metodo que identifica os cursos que são oferecidos à mais de uma resposta
    ''' </summary>
    ''' <param name="AnoLetivo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetListaTurmasCursosComAlunosMaisQueUmaOferta(ByVal AnoLetivo As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DTOCursosOferecidos)
        ' Only offering numbers and turma data drive this method. AnoLetivo is not used in its
        ' queries and is only passed on to the overload.
        Dim utilDAO As New UtilService
        Dim retorno As New List(Of DTOCursosOferecidos)
        Dim SQL As String = ""

        'identifica os cursos que são oferecidos em mais de uma turma
        SQL = "SELECT M_Turma.NumeroOfertaCurso "
        ' The subquery picks students whose enrolment lines reach turmas of more than one distinct
        ' NumeroOfertaCurso. The outer query returns the offering numbers of active enrolments of
        ' those students. Example: active student 50 in offerings 3 and 8 yields 3 and 8.
        SQL = SQL + "FROM M_OfertaTurno INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        SQL = SQL + "WHERE (M_Matricula.MatriculaActiva <> 0) AND (M_Matricula.FK_Aluno IN "
        SQL = SQL + "(SELECT M_Matricula_1.FK_Aluno "
        SQL = SQL + "FROM M_OfertaTurno AS M_OfertaTurno_1 INNER JOIN "
        SQL = SQL + "M_LinhaMatricula AS M_LinhaMatricula_1 ON M_OfertaTurno_1.PK_OfertaTurno = M_LinhaMatricula_1.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula AS M_Matricula_1 ON M_LinhaMatricula_1.FK_Matricula = M_Matricula_1.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular AS M_OfertaCurricular_1 ON M_OfertaTurno_1.FK_OfertaCurricular = M_OfertaCurricular_1.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma AS M_Turma_1 ON M_OfertaCurricular_1.FK_Turma = M_Turma_1.PK_Turma "
        SQL = SQL + "GROUP BY M_Matricula_1.FK_Aluno "
        SQL = SQL + "HAVING  (COUNT(DISTINCT M_Turma_1.NumeroOfertaCurso) > 1))) "
        SQL = SQL + "GROUP BY M_Turma.NumeroOfertaCurso "
        SQL = SQL + "ORDER BY M_Turma.NumeroOfertaCurso "
        Dim dtCursosRepetidos As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                GalmelioMais.Core.SQL.EmptyParam)


        ' GROUP BY already makes the numbers unique. Distinct turns the column into the integer
        ' list the loop walks.
        Dim ListaCursos As List(Of Integer) = dtCursosRepetidos.Distinct("NumeroOfertaCurso").ToList
        For i As Integer = 0 To ListaCursos.Count - 1
            ' Slots are reset for each course, so a course with no 12th-year turma keeps 0 and ""
            ' in the third slot.
            Dim IDTurmaAno1 As Integer = 0
            Dim IDTurmaAno2 As Integer = 0
            Dim IDTurmaAno3 As Integer = 0

            Dim AnoLectivo1 As Integer = 0
            Dim AnoLectivo2 As Integer = 0
            Dim AnoLectivo3 As Integer = 0

            Dim DescricaoDesignacaoTurmaAno1 As String = ""
            Dim DescricaoDesignacaoTurmaAno2 As String = ""
            Dim DescricaoDesignacaoTurmaAno3 As String = ""

            Dim displayCursoT1 As String = ""
            Dim Fk_CursoT1 As Integer = 0

            ' Loads every turma of one offering number with its course. GROUP BY collapses the
            ' repeated rows a turma gets from several curricular offerings, and ORDER BY puts them
            ' in year order.
            SQL = "SELECT PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, PK_Curso "
            SQL = SQL + "FROM M_OfertaCurricular INNER JOIN "
            SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
            SQL = SQL + "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
            SQL = SQL + "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
            SQL = SQL + "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            SQL = SQL + "WHERE(M_Turma.NumeroOfertaCurso = " + ListaCursos(i).ToString + ") "
            SQL = SQL + "GROUP BY PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, PK_Curso "
            SQL = SQL + "ORDER BY M_Turma.FK_Ano"
            Dim dtNumeroCurso As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                    GalmelioMais.Core.SQL.EmptyParam)

            ' Each row overwrites the course key and name, so the last row's course is kept. Two
            ' turmas in the same year also overwrite that slot, the later one winning. Rows of
            ' other years set only the course key and name.
            For Each drNumeroCurso As DataRow In dtNumeroCurso.Rows
                Fk_CursoT1 = drNumeroCurso.Try("PK_Curso", 0)
                displayCursoT1 = drNumeroCurso.Try("Nome", "")

                Select Case drNumeroCurso.Try("FK_Ano", 0)
                    Case Ano._10ºAno
                        IDTurmaAno1 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno1 = UtilService.GetDescricaoAnoCurricular(Ano._10ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo1 = drNumeroCurso.Try("AnoLectivo", 0)
                    Case Ano._11ºAno
                        IDTurmaAno2 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno2 = UtilService.GetDescricaoAnoCurricular(Ano._11ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo2 = drNumeroCurso.Try("AnoLectivo", 0)
                    Case Ano._12ºAno
                        IDTurmaAno3 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno3 = UtilService.GetDescricaoAnoCurricular(Ano._12ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo3 = drNumeroCurso.Try("AnoLectivo", 0)
                End Select

            Next
            ' The five-argument overload is chosen by argument count. It receives the three year
            ' slots, with 0 for any year the course lacks.
            Dim OutrasOfertas As List(Of DTOCursosOferecidos) = GetListaTurmasCursosComAlunosMaisQueUmaOferta(IDTurmaAno1, IDTurmaAno2, IDTurmaAno3, AnoLetivo, AnoCurricular123)
            ' A course is reported only when at least one other offering shares students with it.
            If OutrasOfertas.Count <> 0 Then
                ' The course name is cut before its first "(", so "Curso X (Nivel 4)" becomes
                ' "Curso X". If there is no "(", the whole name is kept. An empty name from a
                ' course with no rows stays empty.
                retorno.Add(New DTOCursosOferecidos(Trim(Split(displayCursoT1, "(")(0)), AnoLectivo1.ToString, AnoLectivo2.ToString, AnoLectivo3.ToString, Fk_CursoT1, IDTurmaAno1, DescricaoDesignacaoTurmaAno1, IDTurmaAno2, DescricaoDesignacaoTurmaAno2, IDTurmaAno3, DescricaoDesignacaoTurmaAno3))
            End If
        Next

        ' An empty list means no offering number had students in more than one offering.
        Return retorno
    End Function

    ''' <summary>
    ''' metodo que identifica quais os alunos são retirados dos cursos as  no caso deste ser oferecido em mais do que uma turma no ano leivo
    ''' </summary>
    ''' <param name="IDTurma1"></param>
    ''' <param name="IDTurma2"></param>
    ''' <param name="IDTurma3"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetListaTurmasCursosComAlunosMaisQueUmaOferta(ByVal IDTurma1 As Integer, ByVal IDTurma2 As Integer, ByVal IDTurma3 As Integer, ByVal AnoLetivo As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DTOCursosOferecidos)
        ' Takes the three turma IDs of one course and returns the other course offerings whose
        ' students also sit in those turmas.
        Dim utilDAO As New UtilService
        Dim retorno As New List(Of DTOCursosOferecidos)
        Dim SQL As String = ""

        ' Example: IDs 12, 15 and 0 give "(12,15,0)". A missing year keeps its 0 in the list.
        Dim listaTurmas As String = "(" + IDTurma1.ToString + "," + IDTurma2.ToString + "," + IDTurma3.ToString + ")"

        'identifica os cursos que são oferecidos em mais de uma turma
        SQL = "SELECT M_Turma.NumeroOfertaCurso "
        SQL = SQL + "FROM  M_OfertaTurno INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        SQL = SQL + "WHERE (M_Matricula.MatriculaActiva <> 0) AND (M_Matricula.FK_Aluno IN "
        SQL = SQL + "(SELECT M_Matricula_1.FK_Aluno "
        SQL = SQL + "FROM M_OfertaTurno AS M_OfertaTurno_1 INNER JOIN "
        SQL = SQL + "M_LinhaMatricula AS M_LinhaMatricula_1 ON M_OfertaTurno_1.PK_OfertaTurno = M_LinhaMatricula_1.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula AS M_Matricula_1 ON M_LinhaMatricula_1.FK_Matricula = M_Matricula_1.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular AS M_OfertaCurricular_1 ON M_OfertaTurno_1.FK_OfertaCurricular = M_OfertaCurricular_1.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma AS M_Turma_1 ON M_OfertaCurricular_1.FK_Turma = M_Turma_1.PK_Turma "
        ' The subquery collects every student with an enrolment line in any of the three turmas,
        ' whether or not the enrolment is active.
        SQL = SQL + "where (PK_Turma in " + listaTurmas + ") "
        SQL = SQL + "GROUP BY M_Matricula_1.FK_Aluno)) "

        ' Excluding the same turmas leaves only other turmas in which those students hold active
        ' enrolments, grouped into their offering numbers.
        SQL = SQL + "and  (PK_Turma not in " + listaTurmas + ") "
        SQL = SQL + "GROUP BY M_Turma.NumeroOfertaCurso "
        SQL = SQL + "ORDER BY M_Turma.NumeroOfertaCurso "
        Dim dtCursosRepetidos As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                GalmelioMais.Core.SQL.EmptyParam)


        Dim ListaCursos As List(Of Integer) = dtCursosRepetidos.Distinct("NumeroOfertaCurso").ToList
        For i As Integer = 0 To ListaCursos.Count - 1
            ' Slots are filled exactly as in the two-argument overload, so a missing year keeps 0
            ' and "".
            Dim IDTurmaAno1 As Integer = 0
            Dim IDTurmaAno2 As Integer = 0
            Dim IDTurmaAno3 As Integer = 0

            Dim AnoLectivo1 As Integer = 0
            Dim AnoLectivo2 As Integer = 0
            Dim AnoLectivo3 As Integer = 0

            Dim DescricaoDesignacaoTurmaAno1 As String = ""
            Dim DescricaoDesignacaoTurmaAno2 As String = ""
            Dim DescricaoDesignacaoTurmaAno3 As String = ""

            Dim displayCursoT1 As String = ""
            Dim Fk_CursoT1 As Integer = 0

            SQL = "SELECT PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, PK_Curso "
            SQL = SQL + "FROM M_OfertaCurricular INNER JOIN "
            SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
            SQL = SQL + "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
            SQL = SQL + "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
            SQL = SQL + "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            SQL = SQL + "WHERE(M_Turma.NumeroOfertaCurso = " + ListaCursos(i).ToString + ") "
            SQL = SQL + "GROUP BY PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, PK_Curso "
            SQL = SQL + "ORDER BY M_Turma.FK_Ano"
            Dim dtNumeroCurso As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                    GalmelioMais.Core.SQL.EmptyParam)

            ' The last row's course wins, and a repeated year overwrites its slot, as in the
            ' two-argument overload.
            For Each drNumeroCurso As DataRow In dtNumeroCurso.Rows
                Fk_CursoT1 = drNumeroCurso.Try("PK_Curso", 0)
                displayCursoT1 = drNumeroCurso.Try("Nome", "")

                Select Case drNumeroCurso.Try("FK_Ano", 0)
                    Case Ano._10ºAno
                        IDTurmaAno1 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno1 = UtilService.GetDescricaoAnoCurricular(Ano._10ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo1 = drNumeroCurso.Try("AnoLectivo", 0)
                    Case Ano._11ºAno
                        IDTurmaAno2 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno2 = UtilService.GetDescricaoAnoCurricular(Ano._11ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo2 = drNumeroCurso.Try("AnoLectivo", 0)
                    Case Ano._12ºAno
                        IDTurmaAno3 = drNumeroCurso.Try("PK_Turma", 0)
                        DescricaoDesignacaoTurmaAno3 = UtilService.GetDescricaoAnoCurricular(Ano._12ºAno, AnoCurricular123) + " " + drNumeroCurso.Try("Designacao", "")
                        AnoLectivo3 = drNumeroCurso.Try("AnoLectivo", 0)
                End Select

            Next
            '21 03 2016
            '2. ao registar uma aluno que já frequenta uma oferta no mesmo curso
            Dim AlunosNasDuasOfertas As List(Of DTOListaAlunosDirectorTurma) = GetListaAlunosTurmasCursosComMaisQueUmaOferta(IDTurma1, IDTurmaAno1, AnoLetivo)
            ' Compares the caller's 10th-year turma with this offering's 10th-year turma, each
            ' used only for its NumeroOfertaCurso. Only the count of shared students is checked
            ' here; the student list itself is discarded.
            If AlunosNasDuasOfertas.Count <> 0 Then
                retorno.Add(New DTOCursosOferecidos(Trim(Split(displayCursoT1, "(")(0)), AnoLectivo1.ToString, AnoLectivo2.ToString, AnoLectivo3.ToString, Fk_CursoT1, IDTurmaAno1, DescricaoDesignacaoTurmaAno1, IDTurmaAno2, DescricaoDesignacaoTurmaAno2, IDTurmaAno3, DescricaoDesignacaoTurmaAno3))
            End If


        Next

        ' The list holds one entry per other offering that shares students, built from that
        ' offering's own turmas.
        Return retorno
    End Function

    ''' <summary>
    ''' retorna uma lista de com os alunos não eliminados nos cursos que são oferecidos em mais do que uma resposta no ano letivo
    ''' </summary>
    ''' <param name="IDTurmaDe1"></param>
    ''' <param name="IDTurmaPara1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetListaAlunosTurmasCursosComMaisQueUmaOferta(ByVal IDTurmaDe1 As Integer, ByVal IDTurmaPara1 As Integer, ByVal AnoLetivo As Integer) As List(Of DTOListaAlunosDirectorTurma)
        ' Returns the students actively enrolled in the target offering within AnoLetivo who also
        ' have an enrolment in the source offering.
        Dim utilDAO As New UtilService
        Dim retorno As New List(Of DTOListaAlunosDirectorTurma)
        Dim SQL As String = ""

        ' Both turmas are loaded only to read their NumeroOfertaCurso, which the two query parts
        ' filter on.
        Dim TurmaDe As New Turma(IDTurmaDe1)
        Dim TurmaPara As New Turma(IDTurmaPara1)

        SQL = "SELECT M_Matricula.FK_Aluno "
        SQL = SQL + "FROM  M_OfertaTurno INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        ' The outer query is limited to the target offering, the given year and active enrolments.
        SQL = SQL + "WHERE (M_Turma.NumeroOfertaCurso = " + TurmaPara.NumeroOfertaCurso.ToString + ") AND (M_Turma.AnoLectivo = " + AnoLetivo.ToString + ") AND (M_Matricula.MatriculaActiva <> 0) "

        'selecciona os alunosque encontramos antes na outra oferta destes cursos
        SQL = SQL + "AND (FK_Aluno IN (SELECT M_Matricula.FK_Aluno "
        ' The source offering part has no year or active-enrolment condition, so any past or
        ' inactive enrolment there counts.
        SQL = SQL + "FROM  M_OfertaTurno INNER JOIN "
        SQL = SQL + "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL = SQL + "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL = SQL + "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL = SQL + "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        SQL = SQL + "WHERE (M_Turma.NumeroOfertaCurso = " + TurmaDe.NumeroOfertaCurso.ToString + ") "
        SQL = SQL + "GROUP BY M_Matricula.FK_Aluno)) "

        ' Grouping leaves one row per student, even when the student has several lines in the
        ' target offering.
        SQL = SQL + "GROUP BY  M_Matricula.FK_Aluno "

        Dim dtAlunos As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, _
                                    GalmelioMais.Core.SQL.EmptyParam)

        ' Each student is loaded through IdentAluno to fetch the name and process number, which
        ' adds one load per returned row.
        For Each dr As DataRow In dtAlunos.Rows

            Dim FKAluno As Integer = dr.Try("FK_Aluno", 0)
            Dim Aluno As New IdentAluno(FKAluno)
            ' Only the student key, name and process number are filled; the other numeric fields
            ' are passed as 0.
            retorno.Add(New DTOListaAlunosDirectorTurma(0, FKAluno, Aluno.Nome, 0, Aluno.NumeroProcesso, 0))

        Next

        ' An empty list means no student is shared between the two offerings.
        Return retorno

    End Function


#End Region

End Class
End Namespace
