' Collects the lesson summaries linked to recovered absences for a set of enrolments, by tying
' recovery rows to the corrective measures and recovery tests of those enrolments. Both functions
' follow the same path. SQL-text subqueries pick the measure and test keys, and a first query
' turns them into distinct recovery-row keys. A second query joins those rows to summary, module
' and absence-time data, and the loop filters the rows and copies them into
' DTOMedidasCorretRecupSumariosFaltas objects. The print variant takes many enrolments and groups
' by enrolment key; the other serves one student and returns a flat list. The value -1 marks
' recovery rows with no absence line and no absence time, and also fills empty key lists.
Imports GalmelioMais.Core.Shared
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Imports BriteRix.DALDTOs


Namespace DAL
Partial Public Class EstatutoAlunoService

#Region "Imprimir Estatuto do Aluno"

    ''' <summary>
    ''' Returns a dictionary keyed by enrolment, each entry holding the recovery rows tied to a
    ''' corrective measure or recovery test of that enrolment. Rows with a real absence line get
    ''' their enrolment and line from the join. Rows without one get them from DtMedidaCorretiva or
    ''' DtProvas_Rec. An enrolment with no rows has no key, and a row whose measure or test can't be
    ''' matched is filed under key -1.
    ''' </summary>
    Public Function GetFaltasSumariosRecuperou_ParaImpressao(LPksMatricula As List(Of Integer)) As Dictionary(Of Integer, List(Of DTOMedidasCorretRecupSumariosFaltas))
        Dim DictFaltas As New Dictionary(Of Integer, List(Of DTOMedidasCorretRecupSumariosFaltas))

        Dim UtilServices As New UtilService
        Dim MatriculaServices As New MatriculaService

        Dim SqlQueryStr As String = ""
        Dim SqlStr As String

        ' Kept as SQL text and never run on its own; it is embedded below as the subquery that
        ' selects recovery rows by recovery test.
        Dim SqlQueryProvas_Rec As String = "SELECT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & " "
        SqlQueryProvas_Rec &= "FROM " & Tables.EstatutoAlunoProvasRecuperacao & " "
        SqlQueryProvas_Rec &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " IN " & UtilServices.BuildIN(LPksMatricula, "") & ") "

        ' Executed counterpart: adds the enrolment and every enrolment line whose curricular
        ' distribution belongs to the test's curricular matrix. One test key can therefore yield
        ' several rows, one per matching line.
        Dim SqlQueryProvas_Rec2 As String = "SELECT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & ", " & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & ", " & LinhaMatricula.Columns.Pk_LinhaMatricula & " "
        SqlQueryProvas_Rec2 &= "FROM M_OfertaTurno INNER JOIN "
        SqlQueryProvas_Rec2 &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SqlQueryProvas_Rec2 &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SqlQueryProvas_Rec2 &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SqlQueryProvas_Rec2 &= "M_EstatutoAlunoProvasRecuperacao ON M_LinhaMatricula.FK_Matricula = M_EstatutoAlunoProvasRecuperacao.FK_Matricula AND "
        SqlQueryProvas_Rec2 &= "C_DistribuicaoCurricular.FK_MatrizCurricular = M_EstatutoAlunoProvasRecuperacao.FK_MatrizCurricular "
        SqlQueryProvas_Rec2 &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Fk_MatriculaColumn.QualifiedName & " IN " & UtilServices.BuildIN(LPksMatricula, "") & ") "
        ' Loaded once so the loop can resolve rows without an absence line through
        ' DataTable.Select instead of one query per row.
        Dim DtProvas_Rec As DataTable = SQL.Q(BdItem.Central, SqlQueryProvas_Rec2, SQL.EmptyParam)

        ' Same SQL-text subquery pattern, for corrective measures; embedded in the recovery-row
        ' lookup below.
        Dim SqlQueryMedidaCorretiva As String = "SELECT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & " "
        SqlQueryMedidaCorretiva &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " "
        SqlQueryMedidaCorretiva &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " IN " & UtilServices.BuildIN(LPksMatricula, "") & ") "

        ' Same join as for recovery tests, matching enrolment lines to the measure's curricular
        ' matrix, so a measure key may appear once per matching line.
        Dim SqlQueryMedidaCorretiva2 As String = "SELECT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & ", " & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & ", " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " "
        SqlQueryMedidaCorretiva2 &= "FROM M_OfertaTurno INNER JOIN "
        SqlQueryMedidaCorretiva2 &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SqlQueryMedidaCorretiva2 &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SqlQueryMedidaCorretiva2 &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SqlQueryMedidaCorretiva2 &= "M_EstatutoAlunoMedidasCorrectivas ON M_LinhaMatricula.FK_Matricula = M_EstatutoAlunoMedidasCorrectivas.FK_Matricula AND "
        SqlQueryMedidaCorretiva2 &= "C_DistribuicaoCurricular.FK_MatrizCurricular = M_EstatutoAlunoMedidasCorrectivas.FK_MatrizCurricular "
        SqlQueryMedidaCorretiva2 &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Fk_MatriculaColumn.QualifiedName & " IN " & UtilServices.BuildIN(LPksMatricula, "") & ") "
        Dim DtMedidaCorretiva As DataTable = SQL.Q(BdItem.Central, SqlQueryMedidaCorretiva2, SQL.EmptyParam)

        'SumariosRecupera #################################################
        Dim SqlQuerySumariosRecupera = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).From(
                           EstatutoAlunoSumarioRecupera.Schema).BuildSqlStatement
        SqlQueryStr &= SqlQuerySumariosRecupera
        ' A recovery row qualifies if it points to either a measure or a test of the given
        ' enrolments. The query runs on the SubSonic provider's default connection string rather
        ' than BdItem.Central.
        SqlQueryStr &= "WHERE (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva & " IN (" & SqlQueryMedidaCorretiva & ")) "
        SqlQueryStr &= "OR (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao & " IN (" & SqlQueryProvas_Rec & ")) "
        Dim DtSumariosRecupera As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SqlQueryStr, SQL.EmptyParam)
        Dim LPksSumariosRecupera As New List(Of Integer)
        If DtSumariosRecupera.Rows.Count > 0 Then
            LPksSumariosRecupera = DataTables.Distinct(DtSumariosRecupera, EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).ToList
        End If
        ' Keeps the list given to BuildIN non-empty, so both IN clauses of the main query still
        ' receive a value when no recovery rows were found.
        If LPksSumariosRecupera.Count = 0 Then LPksSumariosRecupera.Add(-1)

        'Lista das faltas Recuperadas
        SqlStr = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta,
                           ProfessorSumario.Columns.DataSumario,
                           TempoTipoFaltum.Columns.Fk_TipoFalta,
                           EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " AS Pk_TempoTipoFalta ",
                           TempoTipoFaltum.TempoColumn.QualifiedName,
                           ProfessorSumario.Columns.Fk_DistribuicaoModulo,
                           ModuloCurricular.Columns.Pk_ModuloCurricular,
                           ModuloCurricular.Columns.Codigo,
                           ModuloCurricular.Columns.Designacao,
                           TempoTipoFaltum.HoraInicioColumn.QualifiedName & " COLLATE database_default " & TempoTipoFaltum.Columns.HoraInicio,
                           TempoTipoFaltum.HoraTermoColumn.QualifiedName & " COLLATE database_default " & TempoTipoFaltum.Columns.HoraTermo,
                           LinhaMatricula.Fk_MatriculaColumn.QualifiedName,
                           LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName).From(
                           EstatutoAlunoSumarioRecupera.Schema).LeftOuterJoin(
                           TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn).InnerJoin(
                           ProfessorSumario.Pk_ProfessorSumarioColumn, EstatutoAlunoSumarioRecupera.Fk_SumarioColumn).InnerJoin(
                           DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).InnerJoin(
                           ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).InnerJoin(LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn,
                           EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn,
                           LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).BuildSqlStatement

        ' First branch: the inner joins to LinhaMatriculaFalta and LinhaMatricula limit it to rows
        ' that have an absence line. The left join to TempoTipoFalta lets Tempo, Fk_TipoFalta and
        ' the hours come back NULL when no absence time exists.
        SqlStr &= "Where ( " & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & " IN " & UtilServices.BuildIN(LPksSumariosRecupera, "") & ") "

        'Lista das faltas Recuperadas MANUAIS
        SqlStr &= " UNION "
        ' Second branch, for rows without an absence line: type and Tempo are fixed at 0, and the
        ' hours come from the summary itself. -1 in Fk_Matricula and Pk_LinhaMatricula tells the
        ' loop to resolve them later. Column order and count must match the first branch for the
        ' UNION, and COLLATE database_default gives both branches' hour columns one collation.
        SqlStr &= DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta,
                           ProfessorSumario.Columns.DataSumario,
                           "0 AS Fk_TipoFalta ",
                           EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " AS Pk_TempoTipoFalta ",
                           "0 AS Tempo ",
                           ProfessorSumario.Columns.Fk_DistribuicaoModulo,
                           ModuloCurricular.Columns.Pk_ModuloCurricular,
                           ModuloCurricular.Columns.Codigo,
                           ModuloCurricular.Columns.Designacao,
                           ProfessorSumario.HoraInicioColumn.QualifiedName & " COLLATE database_default AS HoraInicio ",
                           ProfessorSumario.HoraFimColumn.QualifiedName & " COLLATE database_default AS HoraTermo ",
                           "-1 AS Fk_Matricula, -1 AS Pk_LinhaMatricula ").From(
                           EstatutoAlunoSumarioRecupera.Schema).InnerJoin(
                           ProfessorSumario.Pk_ProfessorSumarioColumn, EstatutoAlunoSumarioRecupera.Fk_SumarioColumn).InnerJoin(
                           DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).InnerJoin(
                           ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement

        ' Only rows with both Fk_LinhaMatriculaFalta and Fk_TempoTipoFalta equal to -1 enter this
        ' branch. UNION also removes rows repeated across branches.
        SqlStr &= "Where ( " & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & " IN " & UtilServices.BuildIN(LPksSumariosRecupera, "") & ") " &
            " AND (" & EstatutoAlunoSumarioRecupera.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " = -1) and (" & EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " = -1) "

        Dim DTFaltasSumariosRecupera As DataTable = SQL.Q(BdItem.Central, SqlStr, SQL.EmptyParam)

        For Each R As DataRow In DTFaltasSumariosRecupera.Rows
            Dim LinhaMatricula As Integer = R.Try("PK_LinhaMatricula", 0)
            Dim PK_TempoTipoFalta As Integer = R.Try("Pk_TempoTipoFalta", 0)

            ' Drops rows whose Tempo reads as 0, such as a recovery row whose absence time is
            ' missing, unless Pk_TempoTipoFalta is -1. Second-branch rows carry Tempo 0 with -1,
            ' so they always pass.
            If R.Try("Tempo", 0) = 0 AndAlso PK_TempoTipoFalta <> -1 Then Continue For

            Dim FkMatricula As Integer = R.Try("Fk_Matricula", 0)
            ' Only the second branch produces -1 here. The corrective measure is tried first; the
            ' recovery test is used only when no measure key is set.
            If FkMatricula = -1 Then

                Dim PkMediaCorretiva As Integer = R.Try("Fk_MediaCorretiva", 0)
                Dim PkMedidaRecuperacao As Integer = R.Try("Fk_MedidaRecuperacao", 0)

                If PkMediaCorretiva <> 0 Then

                    ' Several rows can share one measure key (one per matching enrolment line);
                    ' only the first one's enrolment and line are used. With no match the row
                    ' keeps -1 and its line value.
                    Dim RowsCorretiva() As DataRow = DtMedidaCorretiva.Select("Pk_EstatutoAlunoMedidasCorrectivas = " & PkMediaCorretiva & "")

                    If RowsCorretiva IsNot Nothing AndAlso RowsCorretiva.Count > 0 Then
                        FkMatricula = RowsCorretiva(0).Try("FK_Matricula", 0)
                        LinhaMatricula = RowsCorretiva(0).Try("PK_LinhaMatricula", 0)
                    End If

                ElseIf PkMedidaRecuperacao <> 0 Then

                    ' Same resolution through the pre-loaded recovery-test rows, again taking the
                    ' first of possibly several matches.
                    Dim RowsRecuperacao() As DataRow = DtProvas_Rec.Select("Pk_EstatutoAlunoProvasRecuperacao = " & PkMedidaRecuperacao & "")

                    If RowsRecuperacao IsNot Nothing AndAlso RowsRecuperacao.Count > 0 Then
                        FkMatricula = RowsRecuperacao(0).Try("FK_Matricula", 0)
                        LinhaMatricula = RowsRecuperacao(0).Try("PK_LinhaMatricula", 0)

                    End If

                End If

            End If

            ' Tempo stays text, falling back to "0"; for second-branch rows it is the literal 0.
            Dim Tempo As String = UtilServices.TryGetValue(Of String)(R("Tempo"), "0")
            Dim DataSumario As String = UtilServices.TryGetValue(Of String)(R("DataSumario"), "")
            Dim PK_Sumario As Integer = UtilServices.TryGetValue(Of Integer)(R("FK_Sumario"), 0)
            Dim PK_ModuloCurricularSumario As Integer = UtilServices.TryGetValue(Of Integer)(R("PK_ModuloCurricular"), 0)
            Dim CodigoModuloSumario As String = UtilServices.TryGetValue(Of String)(R("Codigo"), "")
            Dim DesignacaoModuloSumario As String = UtilServices.TryGetValue(Of String)(R("Designacao"), "")
            Dim Fk_DistribuicaoModulo As Integer = UtilServices.TryGetValue(Of Integer)(R("Fk_DistribuicaoModulo"), 0)

            Dim DeManha As Boolean = False
            Dim Retro As Boolean = True
            Dim PK_TipoFalta As Integer = R.Try("Fk_TipoFalta", 0)
            ' A row with no absence type and no absence time is reported as justified. For
            ' example, Fk_TipoFalta 0 with Pk_TempoTipoFalta -1 becomes TipoFaltaEnum.Justificada,
            ' while Fk_TipoFalta 0 with a real time key keeps 0.
            If PK_TipoFalta = 0 AndAlso PK_TempoTipoFalta = -1 Then PK_TipoFalta = TipoFaltaEnum.Justificada

            ' The UNION takes its column names from the first branch, whose hours are aliased with
            ' the TempoTipoFaltum names, so one read serves both branches; "00:00" is the
            ' fallback.
            Dim HoraInicio As String = R.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00")
            Dim HoraTermo As String = R.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00")

            ' Rows arrive in query order, not grouped, so each enrolment's list is created the
            ' first time its key appears.
            If Not DictFaltas.ContainsKey(FkMatricula) Then DictFaltas.Add(FkMatricula, New List(Of DTOMedidasCorretRecupSumariosFaltas))

            ' The summary date is passed twice: as a short date string built from DataSumario, and
            ' as a DateTime reduced to its date with the code's fallback value. The raw
            ' Fk_LinhaMatriculaFalta value is passed unconverted, so it is -1 for second-branch
            ' rows.
            DictFaltas(FkMatricula).Add(New DTOMedidasCorretRecupSumariosFaltas(LinhaMatricula, 0, PK_Sumario, Fk_DistribuicaoModulo,
                                                                                PK_ModuloCurricularSumario, CodigoModuloSumario, DesignacaoModuloSumario,
                                                                                UtilService.CDateMinha(DataSumario).ToShortDateString, "", R("Fk_LinhaMatriculaFalta"),
                                                                                PK_TempoTipoFalta, PK_TipoFalta, Tempo, True, HoraInicio, HoraTermo,
                                                                                R.Try(Of DateTime)("DataSumario", #01/01/1900#).Date, 0))
        Next

        Return DictFaltas
    End Function

    ''' <summary>
    ''' Returns a flat list of recovery rows for one student. It covers the enrolment in FKTurma, or
    ''' all the student's course enrolments when VerificaTodosAnos is True, limited to the
    ''' curricular matrices in LFKMatrizCurricular. No enrolment lookup is done here: every DTO gets
    ''' 0 as its enrolment line.
    ''' </summary>
    Public Function GetFaltasSumariosRecuperou(FKAluno As Integer,
                                               LFKMatrizCurricular As List(Of Integer),
                                               FKTurma As Integer,
                                               VerificaTodosAnos As Boolean) As List(Of DTOMedidasCorretRecupSumariosFaltas)

        Dim ListaFaltas As New List(Of DTOMedidasCorretRecupSumariosFaltas)

        Dim UtilServices As New UtilService
        Dim MatriculaServices As New MatriculaService

        Dim SqlQueryStr As String = ""
        Dim SqlStr As String

        'Quais as Matriculas a verificar
        Dim Lista_Fk_Matricula As New List(Of Integer)
        If VerificaTodosAnos Then
            Lista_Fk_Matricula = MatriculaServices.DaListaIDsMatriculasCursoAluno(FKAluno, FKTurma)
        Else
            ' The single enrolment key is wrapped in a one-item list so both paths feed BuildIN
            ' the same way.
            Lista_Fk_Matricula = {MatriculaServices.DaIDMatriculaAluno(FKAluno, FKTurma, "")}.ToList
        End If

        Dim SqlQueryProvas_Rec As String = "SELECT " & EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao & " "
        SqlQueryProvas_Rec &= "FROM " & Tables.EstatutoAlunoProvasRecuperacao & " "
        ' Unlike the print variant, both subqueries also filter by curricular matrix, so a measure
        ' or test on another matrix is ignored.
        SqlQueryProvas_Rec &= "WHERE (" & EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula & " IN " & UtilServices.BuildIN(Lista_Fk_Matricula, "") & ") AND ( " & EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular & " IN " & UtilServices.BuildIN(LFKMatrizCurricular, "") & ") "

        Dim SqlQueryMedidaCorretiva As String = "SELECT " & EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas & " "
        SqlQueryMedidaCorretiva &= "FROM " & Tables.EstatutoAlunoMedidasCorrectiva & " "
        SqlQueryMedidaCorretiva &= "WHERE (" & EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula & " IN " & UtilServices.BuildIN(Lista_Fk_Matricula, "") & ") AND ( " & EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular & " IN " & UtilServices.BuildIN(LFKMatrizCurricular, "") & ") "

        'SumariosRecupera #################################################
        Dim SqlQuerySumariosRecupera = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).From(
                           EstatutoAlunoSumarioRecupera.Schema).BuildSqlStatement
        SqlQueryStr &= SqlQuerySumariosRecupera
        SqlQueryStr &= "WHERE (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva & " IN (" & SqlQueryMedidaCorretiva & ")) "
        ' Same key lookup as the print variant, run on the SubSonic provider's default connection.
        SqlQueryStr &= "OR (" & EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao & " IN (" & SqlQueryProvas_Rec & ")) "
        Dim DtSumariosRecupera As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SqlQueryStr, SQL.EmptyParam)
        Dim LPksSumariosRecupera As New List(Of Integer)
        If DtSumariosRecupera.Rows.Count > 0 Then
            LPksSumariosRecupera = DataTables.Distinct(DtSumariosRecupera, EstatutoAlunoSumarioRecupera.Columns.Pk_EstatutoAlunoSumarioRecupera).ToList
        End If
        ' -1 keeps the IN list given to BuildIN non-empty when no recovery rows match.
        If LPksSumariosRecupera.Count = 0 Then LPksSumariosRecupera.Add(-1)

        'Lista das faltas Recuperadas
        SqlStr = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_Sumario,
                           EstatutoAlunoSumarioRecupera.Columns.Fk_LinhaMatriculaFalta,
                           ProfessorSumario.Columns.DataSumario,
                           TempoTipoFaltum.Columns.Fk_TipoFalta,
                           EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn.QualifiedName & " AS Pk_TempoTipoFalta ",
                           TempoTipoFaltum.TempoColumn.QualifiedName,
                           ProfessorSumario.Columns.Fk_DistribuicaoModulo,
                           ModuloCurricular.Columns.Pk_ModuloCurricular,
                           ModuloCurricular.Columns.Codigo,
                           ModuloCurricular.Columns.Designacao,
                           "CASE WHEN (" & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " IS NULL) THEN " &
                           ProfessorSumario.HoraInicioColumn.QualifiedName & " ELSE " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & " END AS HoraInicio ",
                            "CASE WHEN (" & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " IS NULL) THEN " &
                           ProfessorSumario.HoraFimColumn.QualifiedName & " ELSE " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " END AS HoraTermo "
                           ).From(
                           EstatutoAlunoSumarioRecupera.Schema).LeftOuterJoin(
                           TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn).InnerJoin(
                           ProfessorSumario.Pk_ProfessorSumarioColumn, EstatutoAlunoSumarioRecupera.Fk_SumarioColumn).InnerJoin(
                           DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).InnerJoin(
                           ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement

        ' There is no inner join to the absence line, so rows without one come back in this same
        ' query. The CASE columns take the summary's hours when the left-joined absence time has
        ' none, in place of the separate UNION branch used for printing.
        SqlStr &= "Where (" & EstatutoAlunoSumarioRecupera.Pk_EstatutoAlunoSumarioRecuperaColumn.QualifiedName & " IN " & UtilServices.BuildIN(LPksSumariosRecupera, "") & ") "

        ' Runs on BdItem.Central, like the main query of the print variant.
        Dim DTFaltasSumariosRecupera As DataTable = SQL.Q(BdItem.Central, SqlStr, SQL.EmptyParam)

        For Each R As DataRow In DTFaltasSumariosRecupera.Rows
            Dim PK_TempoTipoFalta As Integer = R.Try("Pk_TempoTipoFalta", 0)
            ' Same filter: zero-Tempo rows are dropped unless they carry Pk_TempoTipoFalta -1.
            If R.Try("Tempo", 0) = 0 AndAlso PK_TempoTipoFalta <> -1 Then Continue For
            Dim Tempo As String = UtilServices.TryGetValue(Of String)(R("Tempo"), "0")

            Dim DataSumario As String = UtilServices.TryGetValue(Of String)(R("DataSumario"), "")
            Dim PK_Sumario As Integer = UtilServices.TryGetValue(Of Integer)(R("FK_Sumario"), 0)
            Dim PK_ModuloCurricularSumario As Integer = UtilServices.TryGetValue(Of Integer)(R("PK_ModuloCurricular"), 0)
            Dim CodigoModuloSumario As String = UtilServices.TryGetValue(Of String)(R("Codigo"), "")
            Dim DesignacaoModuloSumario As String = UtilServices.TryGetValue(Of String)(R("Designacao"), "")
            Dim Fk_DistribuicaoModulo As Integer = UtilServices.TryGetValue(Of Integer)(R("Fk_DistribuicaoModulo"), 0)

            Dim DeManha As Boolean = False
            Dim Retro As Boolean = True
            Dim PK_TipoFalta As Integer = R.Try("Fk_TipoFalta", 0)
            ' Rows with no absence type and no absence time become TipoFaltaEnum.Justificada, as
            ' in the print variant.
            If PK_TipoFalta = 0 AndAlso PK_TempoTipoFalta = -1 Then PK_TipoFalta = TipoFaltaEnum.Justificada

            ' The hours are read through the TempoTipoFaltum column names, falling back to
            ' "00:00".
            Dim HoraInicio As String = R.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00")
            Dim HoraTermo As String = R.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00")

            ' The enrolment line is not resolved here, so the DTO gets 0 where the print variant
            ' passes LinhaMatricula. The other arguments follow the same order and fallbacks as
            ' the print variant.
            ListaFaltas.Add(New DTOMedidasCorretRecupSumariosFaltas(0, 0, PK_Sumario, Fk_DistribuicaoModulo,
                                                                    PK_ModuloCurricularSumario, CodigoModuloSumario, DesignacaoModuloSumario,
                                                                    UtilService.CDateMinha(DataSumario).ToShortDateString, "", R("Fk_LinhaMatriculaFalta"),
                                                                    PK_TempoTipoFalta, PK_TipoFalta, Tempo, True, HoraInicio, HoraTermo,
                                                                                R.Try(Of DateTime)("DataSumario", #01/01/1900#).Date, 0))
        Next

        Return ListaFaltas
    End Function

#End Region

End Class
End Namespace
