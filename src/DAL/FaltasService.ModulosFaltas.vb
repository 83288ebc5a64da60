' Both methods collect absence rows for a class between two dates and return them as a DataTable.
' Each runs two SQL queries, each started with the SubSonic builder and finished by string
' concatenation. The first query ties each absence to a ProfessorSumario whose Fk_OfertaTurno
' equals the enrolment's OfertaTurno. The second ties it to ProfessorSumario rows whose
' Fk_OfertaTurno is 0, and its rows are merged into the first result. Rows are then pruned in
' memory: GetListaModulosFaltasAluno drops rows whose absence points at a different
' ProfessorSumario, while DaListaModulosFaltasAlunoDisciplina drops such rows only when another
' row shares their module, matricula, date and hours.
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DAL
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports SubSonic
Imports GalmelioMais.Core

Namespace DAL
Partial Public Class FaltasService

    ''' <summary>
    ''' Returns one grouped row per absence time for a single enrolment (IDMatricula) in class
    ''' IDTurma. Only absences dated within DataInicio..DataFim (time parts dropped) and typed with
    ''' one of LTipoFaltas are included. Output columns are Fk_Matricula, Fk_Disciplina,
    ''' Fk_ComponenteFormacao, Fk_ModuloCurricular, PK_ProfessorSumario and FK_ProfessorSumario.
    ''' </summary>
    Public Function GetListaModulosFaltasAluno(ByVal IDTurma As Integer, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal IDMatricula As Integer, ByVal LTipoFaltas As List(Of Integer)) As DataTable
        Dim dt = New DataTable

        Dim dtr = New DataTable
        Dim strSQL As String = ""



        ' The builder emits only the SELECT, FROM and the inner joins from the absence line up to
        ' MatrizCurricular. The joins it cannot express, on multiple conditions, are appended as
        ' raw text below, so each appended piece must start with a keyword and end with a space.
        strSQL = DB.Select(LinhaMatricula.Fk_MatriculaColumn.QualifiedName, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, DistribuicaoModulo.Columns.Fk_ModuloCurricular, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName) _
            .From(LinhaMatriculaFaltum.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement()

        strSQL &= "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
        ' The summary must match the enrolment's module distribution, its OfertaTurno, the absence
        ' date, the disciplina of the curricular matrix and the turma of the offer. Absences
        ' without such a summary fall out of this first query.
        strSQL &= "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.OfertaTurno & "." & OfertaTurno.Columns.Pk_OfertaTurno & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
        strSQL &= "AND " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " "
        strSQL &= "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
        ' Links the absence's Tempo to the time-slot row that the summary's Fk_TempoLectivo refers
        ' to, so an absence counts only when its slot matches the lesson summarised.
        strSQL &= "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo & " "
        ' IDTurma and IDMatricula go in as parameters. The date range comes from
        ' UtilService.SQLIsBetween, and the absence types are inlined through UtilService.BuildIN.
        strSQL &= "WHERE  " & UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicio.Date, DataFim.Date) & " AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = @IDMatricula) AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & UtilService.BuildIN(LTipoFaltas) & ") "
        ' The grouping includes DataFalta and Tempo, which are not selected. Joined duplicates
        ' collapse, but two absences on different dates or slots still give two rows with
        ' identical visible columns.
        strSQL &= "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ",  " & TempoTipoFaltum.TempoColumn.QualifiedName & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ", " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & ", " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & " "
        strSQL += "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

        ' Both parameters are named to match the @IDTurma and @IDMatricula placeholders above.
        dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDMatricula", IDMatricula))
        ' dtr and dt now refer to the same table. Reassigning dt below leaves dtr holding the
        ' first result.
        dtr = dt


        ' Same select and joins as the first query. Only the ProfessorSumario join and the WHERE
        ' differ.
        strSQL = DB.Select(LinhaMatricula.Fk_MatriculaColumn.QualifiedName, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, DistribuicaoModulo.Columns.Fk_ModuloCurricular, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName) _
            .From(LinhaMatriculaFaltum.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement()

        strSQL &= "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
        ' Unlike the first query, the OfertaTurno equality is absent from this join. The WHERE
        ' instead requires the summary's Fk_OfertaTurno to be 0, so this pass picks up summaries
        ' not tied to a specific OfertaTurno.
        strSQL &= "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
        strSQL &= "AND " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " "
        strSQL &= "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
        strSQL &= "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo & " "
        strSQL &= "WHERE (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = 0) AND " & UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicio.Date, DataFim.Date) & " AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @IDTurma) "
        strSQL &= " AND (" & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = @IDMatricula) AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & UtilService.BuildIN(LTipoFaltas) & ") "
        strSQL &= "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ",  " & TempoTipoFaltum.TempoColumn.QualifiedName & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ", " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & ", " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & " "
        strSQL += "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "
        dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDMatricula", IDMatricula))
        ' Appends the second query's rows to the first result. Both share the same column list, so
        ' their columns line up.
        dtr.Merge(dt)

        ' Rows are collected first and removed in a second loop, because removing from dtr.Rows
        ' while enumerating it with For Each would throw.
        Dim lNoProfessorSumario = New List(Of DataRow)
        For Each dr As DataRow In dtr.Rows
            Dim IDProfessorSumario = DataRows.Try(dr, "PK_ProfessorSumario", 0)
            Dim IDProfessorSumarioFalta = DataRows.Try(dr, "FK_ProfessorSumario", 0)
            ' A row is kept when FK_ProfessorSumario is 0 or less (including a missing value,
            ' since 0 is the fallback) or equals PK_ProfessorSumario. Example: PK 12 with FK 12 or
            ' FK 0 stays; PK 12 with FK 15 is removed.
            If IDProfessorSumarioFalta <= 0 OrElse IDProfessorSumarioFalta = IDProfessorSumario Then Continue For
            lNoProfessorSumario.Add(dr)
        Next

        For Each dr In lNoProfessorSumario
            dtr.Rows.Remove(dr)
        Next

        ' May be empty when neither query matches. It is never Nothing unless SQL.Q returns
        ' Nothing.
        Return dtr
    End Function

    ''' <summary>
    ''' Returns absence rows for every enrolment in class IDTurma for one disciplina and componente
    ''' de formação within DataInicio..DataFim. Each row has module, matricula, date, tempo, start
    ''' and end hours, both summary keys and a numeric date column used for duplicate detection.
    ''' </summary>
    Public Function DaListaModulosFaltasAlunoDisciplina(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal LTipoFaltas As List(Of Integer), ByVal IDComponenteFormacao As Integer) As DataTable
        Dim dt = New DataTable
        Dim strSQL As String = ""
        ' The list always starts with 0, so an empty LTipoFaltas still yields the valid clause "IN
        ' (0)". For example, {2, 5} gives "(0, 2, 5)".
        Dim strTipoFaltas As String = "(0"
        Dim dtr = New DataTable
        Dim lDuplicados As List(Of DataRow)

        For i = 0 To LTipoFaltas.Count - 1
            strTipoFaltas &= ", " & CStr(LTipoFaltas(i))
        Next
        strTipoFaltas &= ")"

        ' "0 AS Datanumerico" is a placeholder column. It is filled in memory after the merge and
        ' then used by the duplicate filter.
        strSQL = DB.Select(DistribuicaoModulo.Columns.Fk_ModuloCurricular, LinhaMatricula.Columns.Fk_Matricula, LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.TempoColumn.QualifiedName, TempoTipoFaltum.HoraInicioColumn.QualifiedName, TempoTipoFaltum.HoraTermoColumn.QualifiedName, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName, "0 AS Datanumerico") _
            .From(LinhaMatriculaFaltum.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement()

        strSQL &= "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
        ' This first join matches module distribution, OfertaTurno and date. Disciplina and turma
        ' are enforced through the WHERE on MatrizCurricular and ProfessorSumario instead.
        strSQL &= "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.OfertaTurno & "." & OfertaTurno.Columns.Pk_OfertaTurno & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
        strSQL &= "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
        strSQL &= "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo & " "
        ' IDDisciplina, IDComponenteFormacao and IDTurma are parameters. The absence-type list
        ' from above is concatenated in directly.
        strSQL &= "WHERE (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = @IDComponenteFormacao) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "
        strSQL &= "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & strTipoFaltas & ") "
        ' The Tempo column appears twice in the grouping, once by table-qualified name and once
        ' through TempoColumn.QualifiedName. HoraInicio and HoraTermo are grouped too, since they
        ' are selected.
        strSQL &= "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ", " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & LinhaMatricula.Columns.Fk_Matricula & ", " & TempoTipoFaltum.TempoColumn.QualifiedName & ", " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & " "
        strSQL &= "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

        dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDComponenteFormacao", IDComponenteFormacao), SQL.Parameter("IDTurma", IDTurma))
        ' dtr aliases the first result table, so the later reassignment of dt does not replace it.
        dtr = dt


        strSQL = DB.Select(DistribuicaoModulo.Columns.Fk_ModuloCurricular, LinhaMatricula.Columns.Fk_Matricula, LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.TempoColumn.QualifiedName, TempoTipoFaltum.HoraInicioColumn.QualifiedName, TempoTipoFaltum.HoraTermoColumn.QualifiedName, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName, "0 AS Datanumerico") _
            .From(LinhaMatriculaFaltum.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement()

        strSQL &= "INNER JOIN " & Tables.LinhaMatriculaModulo & " ON " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " = " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_LinhaMatricula & " "
        ' The second pass omits the OfertaTurno match in the join and adds the disciplina and
        ' turma equalities here. Its WHERE then keeps only summaries with Fk_OfertaTurno = 0.
        strSQL &= "INNER JOIN " & Tables.ProfessorSumario & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " AND " & Tables.LinhaMatriculaFaltum & "." & LinhaMatriculaFaltum.Columns.DataFalta & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.DataSumario & " "
        strSQL &= "AND " & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Turma & " = " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " "
        strSQL &= "INNER JOIN " & Tables.DistribuicaoModulo & " ON " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " AND " & Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Pk_OfertaCurricular & " = " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " "
        strSQL &= "INNER JOIN " & Tables.AnoLectivoTempoLectivoTurma & " ON " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & " = " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " AND " & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_TempoLectivo & " = " & AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo & " "
        strSQL &= "WHERE (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & Tables.MatrizCurricular & "." & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = @IDComponenteFormacao) AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_OfertaTurno & " = 0) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "
        strSQL &= "AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & strTipoFaltas & ") "
        strSQL &= "GROUP BY " & LinhaMatriculaFaltum.Columns.DataFalta & ", " & DistribuicaoModulo.Columns.Fk_ModuloCurricular & ",  " & Tables.TempoTipoFaltum & "." & TempoTipoFaltum.Columns.Tempo & ", " & LinhaMatricula.Columns.Fk_Matricula & ", " & TempoTipoFaltum.TempoColumn.QualifiedName & ", " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & " "
        strSQL &= "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "
        dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDComponenteFormacao", IDComponenteFormacao), SQL.Parameter("IDTurma", IDTurma))
        ' Adds the second query's rows, which have the same column list, to the combined table.
        dtr.Merge(dt)

        ' The loop below writes into this column, which would throw if it were read-only.
        ' "DataNumerico" finds the "Datanumerico" column because DataTable column lookup by name
        ' ignores case.
        dtr.Columns("DataNumerico").ReadOnly = False
        For Each dr As DataRow In dtr.Rows
            ' Replaces the 0 placeholder with an integer derived from DataFalta. A missing date
            ' falls back to 1 January 1900, so the filter below compares whole numbers instead of
            ' formatting date literals.
            dr("DataNumerico") = CInt(Dates.ToSqlDate(DataRows.Try(Of Date)(dr, "DataFalta", New Date(1900, 1, 1))))
        Next

        ' As in the other method, duplicates are gathered first and removed afterwards, so the
        ' Rows collection is not modified while being enumerated.
        lDuplicados = New List(Of DataRow)
        For Each dr As DataRow In dtr.Rows
            Dim IDProfessorSumario = DataRows.Try(dr, "PK_ProfessorSumario", 0)
            Dim IDProfessorSumarioFalta = DataRows.Try(dr, "FK_ProfessorSumario", 0)
            ' Rows whose FK_ProfessorSumario is 0 or less, or equals PK_ProfessorSumario, are
            ' never candidates for removal.
            If IDProfessorSumarioFalta <= 0 OrElse IDProfessorSumarioFalta = IDProfessorSumario Then Continue For
            ' The filter finds every row for the same module, matricula, date number and start/end
            ' hours. The row itself always matches, so a count of 2 or more means at least one
            ' other row covers the same slot.
            Dim strFiltro = "Fk_ModuloCurricular = " & CStr(DataRows.Try(dr, "Fk_ModuloCurricular", 0)) & " AND Fk_Matricula = " & CStr(DataRows.Try(dr, "Fk_Matricula", 0)) & " AND Datanumerico = " & CStr(DataRows.Try(dr, "DataNumerico", 0)) & " AND HoraInicio = '" & DataRows.Try(Of String)(dr, "HoraInicio", "") & "' AND HoraTermo = '" & DataRows.Try(Of String)(dr, "HoraTermo", "") & "'"
            Dim lLinhas = dtr.Select(strFiltro)
            ' Example: row A has PK 7 and FK 7, and row B has PK 9 and FK 7, for the same module,
            ' matricula, date and hours. B is a candidate and its filter finds A and B, so B is
            ' removed while A stays. A mismatched row with no such twin is kept, unlike in
            ' GetListaModulosFaltasAluno.
            If lLinhas IsNot Nothing AndAlso lLinhas.Count() >= 2 Then lDuplicados.Add(dr)
        Next

        ' Removal happens only after every row was checked. Counts are therefore taken on the full
        ' merged table, and two mismatched rows sharing a slot are both removed.
        For Each dr In lDuplicados
            dtr.Rows.Remove(dr)
        Next

        ' Contains rows from both queries minus the removed duplicates, in the merged order:
        ' first-query rows by date, then second-query rows by date.
        Return dtr
    End Function
End Class
End Namespace
