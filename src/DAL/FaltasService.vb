' Builds, for one discipline and formation component, a list of each student's absences with the
' curricular module taught in the matching lesson summary attached to each one. Two SQL strings
' are built side by side, one for absences and one for lesson summaries with their modules. Their
' WHERE clauses depend on SoFaltasdoAnoLectivo: either the given enrolments, class and date range,
' or every enrolment line of the same students across the course offer up to DataFim. Both result
' tables are loaded once and matched in memory per absence: first by linked summary id, then by
' discipline, time slot, day and shift, and finally through CheckFaltasSemModulo. When
' JuntarFaltasFJAsterisco is set, lessons from the first period start up to each enrolment's
' cut-off that are not yet linked to the student's absences are appended as synthetic justified
' rows lettered "J*".
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioDal
Imports BriteRix.DAL.UtilService
Imports BriteRix.DALDTOs
Imports System.Data.SqlClient
Imports System.Linq

Namespace DAL
Partial Public Class FaltasService

    ''' <summary>
    ''' Returns one DTO per absence time slot per student, followed by any synthetic "J*" rows.
    ''' NumeroOfertaCurso and FKMatrizCurricular passed as 0 are looked up from the class. IDEscola
    ''' is used only to fetch the course's class list through DaLista3TurmasCurso.
    ''' </summary>
    Public Function DaListaFaltasAlunoDisciplinaDiscriminado(IDEscola As Integer, IDTurma As Integer, ListaIDMatricula As List(Of Integer), IDDisciplina As Integer, DataInicio As Date, DataFim As Date, SoFaltasdoAnoLectivo As Boolean, IDCompFormacao As Integer, OrdemNaturalModulos As Boolean, NumeroOfertaCurso As Integer, FKMatrizCurricular As Integer, JuntarFaltasFJAsterisco As Boolean) As List(Of DTOFaltasAlunoDisciplinaDiscriminado)
        Dim dtTmp As New DataTable
        Dim dtModulos As New DataTable
        Dim SQLStr As String
        Dim SQLStrModulos As String
        Dim matService As New MatriculaService
        Dim ListaFaltasGlobal As New List(Of DTOFaltasAlunoDisciplinaDiscriminado)
        Dim disc As New Disciplina(IDDisciplina)
        ' These enrolment rows are used for the whole method. Their students drive the main loop,
        ' the first PK_Matricula per student is copied into each DTO, and DataMatricula and
        ' MatriculaActiva bound the "J*" search.
        Dim dsMatricArgs As DataSet = DB.Select(Matricula.Columns.Pk_Matricula, Matricula.Columns.DataMatricula, Matricula.Columns.Fk_Aluno, Matricula.Columns.MatriculaActiva).From(Matricula.Schema).Where(Matricula.Columns.Pk_Matricula).In(ListaIDMatricula).ExecuteDataSet()
        Dim argsIDsAlunos = dsMatricArgs.Tables(0).Distinct("Fk_Aluno")

        ' Absence query with one row per absence time slot, joined up to the curricular matrix so
        ' that discipline and component can be filtered. The WHERE clause is appended later and
        ' depends on SoFaltasdoAnoLectivo.
        SQLStr = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta, Matricula.Columns.Fk_Aluno,
                             LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.Columns.Fk_TipoFalta,
                             TempoTipoFaltum.Columns.Tempo, TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta,
                             TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName, LinhaMatricula.Columns.Fk_OfertaTurno,
                             TipoFaltum.LetraColumn.QualifiedName, TempoTipoFaltum.Columns.HoraInicio, TempoTipoFaltum.Columns.HoraTermo).From(LinhaMatriculaFaltum.Schema) _
                             .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                             .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                             .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                             .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
                             .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                             .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                             .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                             .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement

        ' Lesson-summary query that carries each summary's module. DataNumerico is selected as a
        ' constant 0 only to create the column; it is filled in memory after loading so
        ' DataTable.Select filters can compare days as integers.
        SQLStrModulos = DB.Select(ProfessorSumario.Columns.DataSumario, ProfessorSumario.Fk_DisciplinaColumn.QualifiedName, ProfessorSumario.Columns.Fk_DistribuicaoModulo, AnoLectivoTempoLectivoTurma.Columns.Tempo, _
                                         DistribuicaoModulo.OrdemColumn.QualifiedName, ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo, ModuloCurricular.Columns.Designacao, _
                                         MatrizCurricular.Columns.Fk_ComponenteFormacao, ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName, " CAST(0 AS INT) AS DataNumerico ").From(ProfessorSumario.Schema) _
            .InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement

        ' Year-only mode: absences are limited to the given enrolments and to DataInicio..DataFim,
        ' and summaries to this one class over the same range.
        If SoFaltasdoAnoLectivo Then
            ' Values here are concatenated into the SQL text. The summary query instead uses
            ' @IDDisciplina and @IDCompFormacao, which are bound when it runs.
            SQLStr += ("WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " IN " & BuildIN(ListaIDMatricula, "") & ") AND (" & MatrizCurricular.Columns.Fk_Disciplina & " = " & IDDisciplina & ") AND (" & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = " & IDCompFormacao & ") AND (" & SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicio.Date, DataFim.Date) & ") ")
            SQLStrModulos += ("WHERE (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Turma & " = " & IDTurma & ") AND (" & Tables.ProfessorSumario & "." & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = @IDCompFormacao) AND (" & SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") ")

        Else

            ' Course-wide mode: this gathers the same students' absences in any class that shares
            ' the course offer number.
            If NumeroOfertaCurso = 0 Then
                Dim objTurma As New Turma(IDTurma)
                NumeroOfertaCurso = objTurma.NumeroOfertaCurso
            End If
            ' Enrolment lines of these students for the discipline and component, in classes with
            ' the same NumeroOfertaCurso, leaving out lines whose Fk_SituacaoMatricula is 5.
            Dim dsLinhasMatricula = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                            .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                            .Where(Matricula.Columns.Fk_Aluno).In(argsIDsAlunos) _
                            .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                            .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDCompFormacao) _
                            .And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                            .And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(5).ExecuteDataSet()

            Dim ListaFK_LinhasMatricula = dsLinhasMatricula.Tables(0).Distinct("Pk_LinhaMatricula")

            ' An empty IN list would make the SQL invalid, so -1 is added to keep the clause well
            ' formed.
            If ListaFK_LinhasMatricula.Count = 0 Then
                ListaFK_LinhasMatricula.Add(-1)
            End If

            ' Only the upper bound DataFim is applied here; DataInicio plays no part in this mode.
            SQLStr += ("WHERE (" & LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula & " IN " & BuildIN(ListaFK_LinhasMatricula, "") & ") AND (" & SQLDateLessOrEqual(LinhaMatriculaFaltum.Columns.DataFalta, DataFim.Date) & ") ")
            Dim tmpTurmaService As New TurmaService
            ' The summary search covers every class returned by DaLista3TurmasCurso, not only
            ' IDTurma.
            Dim ListaIDsTurmas As List(Of Integer) = tmpTurmaService.DaLista3TurmasCurso(IDTurma, IDEscola)
            SQLStrModulos += ("WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " IN " & BuildIN(ListaIDsTurmas, "") & ") AND (" & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = @IDCompFormacao) AND (" & SQLDateLessOrEqual(ProfessorSumario.Columns.DataSumario, DataFim.Date) & ") ")

        End If

        ' Grouping by every selected column collapses identical rows produced by the joins, which
        ' behaves like SELECT DISTINCT.
        SQLStr += ("GROUP BY " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta &
                                            ", " & Matricula.Columns.Fk_Aluno &
                                            ", " & TempoTipoFaltum.Columns.Fk_TipoFalta &
                                            ", " & LinhaMatriculaFaltum.Columns.DataFalta &
                                            "," & TempoTipoFaltum.Columns.Tempo &
                                            ", " & TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta &
                                            ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName &
                                            ", " & LinhaMatricula.Columns.Fk_OfertaTurno &
                                            ", " & TipoFaltum.LetraColumn.QualifiedName &
                                            ", " & TempoTipoFaltum.Columns.HoraInicio &
                                            ", " & TempoTipoFaltum.Columns.HoraTermo &
                                            " ")

        ' Newest date first, then time slot ascending. Each student's real absences keep this
        ' order in the output.
        SQLStr += ("ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " DESC, " & TempoTipoFaltum.Columns.Tempo & " ASC, " & TempoTipoFaltum.Columns.HoraInicio)

        ' This sort decides which row wins when several summaries match one absence, because the
        ' loop below takes the first match. With OrdemNaturalModulos, rows are sorted by module
        ' Numero and the DTO gets Codigo; otherwise both use the distribution Ordem.
        If OrdemNaturalModulos Then
            SQLStrModulos += ("ORDER BY " & ModuloCurricular.NumeroColumn.QualifiedName & " ")
        Else
            SQLStrModulos += ("ORDER BY " & DistribuicaoModulo.OrdemColumn.QualifiedName & " ")
        End If

        ' Both tables are loaded once here; all matching after this point runs in memory.
        dtTmp = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLStr, SQL.EmptyParam)
        dtModulos = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLStrModulos, SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDCompFormacao", IDCompFormacao))

        ' Writing to a DataColumn whose ReadOnly is True throws, so the flag is cleared before the
        ' loop.
        dtModulos.Columns("DataNumerico").ReadOnly = False

        For Each drTmp As DataRow In dtModulos.Rows
            ' The same ToSqlDate conversion is applied to each absence date further down. A
            ' summary and an absence on the same day therefore compare equal in a "DataNumerico =
            ' value" filter.
            drTmp("DataNumerico") = CInt(drTmp.Try("DataSumario", New Date(1900, 1, 1)).ToSqlDate)
        Next

        ' Committing the edits marks every row Unchanged, so the table keeps no pending changes.
        dtModulos.AcceptChanges()

        ' A matrix id of 0 is resolved from class, discipline and component. It is needed by the
        ' shift lookup and by the "J*" phase.
        If FKMatrizCurricular = 0 Then

            FKMatrizCurricular = (New CursoService).DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma, IDDisciplina, IDCompFormacao)

        End If

        ' The scope of the shift lookup follows the mode: only IDTurma for year-only, otherwise
        ' the course's class list.
        Dim ListaIDsTurmasCurso As List(Of Integer) = {IDTurma}.ToList

        If SoFaltasdoAnoLectivo = False Then

            ListaIDsTurmasCurso = (New TurmaService).DaLista3TurmasCurso(IDTurma, IDEscola)

        End If

        ' Shifts of this matrix in those classes. They are the alternatives tried when an
        ' absence's own shift yields no module.
        Dim ListaTurnosTurmas As List(Of Integer) = (New TurmaService).DaListaTurnosDisciplina(ListaIDsTurmasCurso, FKMatrizCurricular)
        'Adiciona um 0 para sempre linhas sem turno (FICs e Fjs )
        ListaTurnosTurmas.Add(0)

        Dim listaIDsFaltas As List(Of Integer) = dtTmp.Distinct("FK_ProfessorSumario").ToList

        Dim dicGruposIDS_SumarioAulasConjuntas As New Dictionary(Of Integer, List(Of Integer))

        ' A summary id of 0 means the absence has no linked summary, so it is dropped before the
        ' group lookup.
        listaIDsFaltas.RemoveAll(Function(x) x = 0)

        If listaIDsFaltas.Count > 0 Then
            ' Maps a summary id to a list of summary ids. When an absence's summary has an entry,
            ' modules are searched across that whole list. The dictionary stays empty when no
            ' absence has a summary.
            dicGruposIDS_SumarioAulasConjuntas = (New ProfessorWebServise).GetListaIDsSumarioAulasConjuntas(listaIDsFaltas)
        End If

        ' Output is grouped by student, in the order of argsIDsAlunos.
        For Ida As Integer = 0 To argsIDsAlunos.Count - 1

            Dim drsLinhasMatriculaFalta As DataRow() = dtTmp.Select("FK_Aluno = " & argsIDsAlunos(Ida) & "")

            For Each drFalta As DataRow In drsLinhasMatriculaFalta

                Dim objDataSumario As Date = drFalta.Try("DataFalta", New Date(1900, 1, 1)).Date
                Dim objDataSumarioInt As String = drFalta.Try("DataFalta", New Date(1900, 1, 1)).ToSqlDate

                ' New Integer(0) {} is a one-element array holding 0, so this list starts as {0}
                ' and then receives the absence's shift, giving {0, FK_OfertaTurno}. Summaries
                ' with shift 0 therefore also match in the fallback filters. Except later removes
                ' both values from the alternative shifts.
                Dim objListIDsOfertaTurno = (New Integer(0) {}).ToList

                Dim objIDProfessorSumario As Integer = drFalta.Try("FK_ProfessorSumario", 0)
                objListIDsOfertaTurno.Add(drFalta.Try("FK_OfertaTurno", 0))

                Dim objIDModulo As Integer = 0
                Dim objOrdemModulo As String = ""
                Dim objDesignacaoModulo As String = ""

                Dim drsModulosSumario As DataRow() = Nothing

                ' Matching order: first by the linked summary id (widened through the dictionary),
                ' then by discipline, slot, day, component and shift, and finally through
                ' CheckFaltasSemModulo.
                If objIDProfessorSumario > 0 Then

                    If dicGruposIDS_SumarioAulasConjuntas.ContainsKey(objIDProfessorSumario) Then
                        drsModulosSumario = dtModulos.Select("Pk_ProfessorSumario IN " & BuildIN(dicGruposIDS_SumarioAulasConjuntas(objIDProfessorSumario), "") & "")
                    Else
                        drsModulosSumario = dtModulos.Select("Pk_ProfessorSumario = " & objIDProfessorSumario & "")
                    End If

                    ' When the linked summary is not among the loaded rows, the slot-based match
                    ' is tried instead.
                    If drsModulosSumario.Length = 0 Then
                        drsModulosSumario = dtModulos.Select("FK_Disciplina = " & IDDisciplina & " AND Tempo = " & CInt(drFalta.Item("Tempo")) & " AND DataNumerico = " & objDataSumarioInt & " AND FK_ComponenteFormacao = " & IDCompFormacao & " AND FK_OfertaTurno IN " & BuildIN(objListIDsOfertaTurno, "") & "")
                    End If
                Else
                    ' Example: an absence in slot 3 with shift 12 matches summaries of this
                    ' discipline and component that have Tempo = 3, the same DataNumerico, and
                    ' FK_OfertaTurno 0 or 12.
                    drsModulosSumario = dtModulos.Select("FK_Disciplina = " & IDDisciplina & " AND Tempo = " & CInt(drFalta.Item("Tempo")) & " AND DataNumerico = " & objDataSumarioInt & " AND FK_ComponenteFormacao = " & IDCompFormacao & " AND FK_OfertaTurno IN " & BuildIN(objListIDsOfertaTurno, "") & "")
                End If

                ' Only the first candidate whose date equals the absence date is used. The date
                ' check matters on the summary-id path, whose filter does not test the date.
                For Each drModulosSumarioTmp As DataRow In drsModulosSumario
                    Dim objDataSumarioOK As Date = drModulosSumarioTmp.Try("DataSumario", New Date(1900, 1, 1)).Date
                    If objDataSumario = objDataSumarioOK Then

                        If OrdemNaturalModulos Then
                            objOrdemModulo = drModulosSumarioTmp.Try("Codigo", "")
                        Else
                            objOrdemModulo = drModulosSumarioTmp.Try("Ordem", "")
                        End If

                        objIDModulo = drModulosSumarioTmp.Try("PK_ModuloCurricular", 0)
                        objDesignacaoModulo = drModulosSumarioTmp.Try("Designacao", "")
                        Exit For
                    End If
                Next

                ' No module was found, so the module variables, still 0 or empty, go to
                ' CheckFaltasSemModulo together with the other shifts (ListaTurnosTurmas minus 0
                ' and this absence's shift). The DTO takes whatever values they hold afterwards.
                If objIDModulo = 0 Then
                    Call CheckFaltasSemModulo(dtModulos, IDDisciplina, drFalta.Try("Tempo", 0), objDataSumarioInt, IDCompFormacao, ListaTurnosTurmas.Except(objListIDsOfertaTurno).ToList, OrdemNaturalModulos, objOrdemModulo, objIDModulo, objDesignacaoModulo)
                End If

                Dim numMatricula As Integer = 0

                ' If a student has several enrolments, the first row's PK_Matricula is attached; 0
                ' is used if there is none.
                Dim drMatricArg As DataRow() = dsMatricArgs.Tables(0).Select("FK_Aluno = " & argsIDsAlunos(Ida) & "")

                If drMatricArg IsNot Nothing AndAlso drMatricArg.Count > 0 Then

                    numMatricula = drMatricArg(0).Try("PK_Matricula", 0)

                End If

                ' Tempo is passed twice, as an integer and as text. Hours default to "00:00", and
                ' a NULL justification reason becomes Nothing.
                ListaFaltasGlobal.Add(New DTOFaltasAlunoDisciplinaDiscriminado(argsIDsAlunos(Ida), drFalta.Try("Pk_LinhaMatriculaFalta", 0), objDataSumario, drFalta.Try("FK_TipoFalta", 0), drFalta.Try("Letra", ""), drFalta.Try("Tempo", 0),
                                                                               drFalta.Try("Tempo", ""), IDDisciplina, disc.NomeExtenso, objIDModulo, objOrdemModulo, objDesignacaoModulo, drFalta.Try(TempoTipoFaltum.Columns.HoraInicio, "00:00"), drFalta.Try(TempoTipoFaltum.Columns.HoraTermo, "00:00"), "",
                                                                               drFalta.Try(Of Integer?)(TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta, Nothing), numMatricula, objIDProfessorSumario))
            Next
        Next

        ' Synthetic justified absences, built per enrolment. They come from summaries of the same
        ' matrix and course offer in the student's shifts, dated from the first period start up to
        ' the enrolment cut-off, and not already linked to that student.
        If JuntarFaltasFJAsterisco Then
            Dim objMatrizCur As New MatrizCurricular(FKMatrizCurricular)
            Dim objTurma As New Turma(IDTurma)
            If NumeroOfertaCurso = 0 Then
                NumeroOfertaCurso = objTurma.NumeroOfertaCurso
            End If
            ' The school year is found by matching AnoLectivo.Ano to the class's AnoLectivo value.
            Dim objAnoLectivo As New AnoLectivo(AnoLectivo.Columns.Ano, objTurma.AnoLectivo)

            ' With this fallback the range starts today, so rows come back only when the cut-off
            ' is today or later.
            Dim dataInicioSistema As Date = Now.Date

            If objAnoLectivo.P1DataInicioHasValue Then
                dataInicioSistema = objAnoLectivo.P1DataInicio.Date
            End If

            For Each drTmp As DataRow In dsMatricArgs.Tables(0).Rows

                ' The cut-off is the day before DataMatricula, so lessons before enrolment are
                ' counted. For example, an enrolment on day 15 of a month gives summaries up to
                ' day 14.
                Dim dataTerminoAluno As Date = DateAdd(DateInterval.Day, -1, drTmp.Try("DataMatricula", New Date(1900, 1, 1))).Date
                ' Inactive enrolments in classes whose Fk_Ano is above Ano._10ºAno push the
                ' cut-off to today.
                If Not drTmp.Try("MatriculaActiva", False) AndAlso objTurma.Fk_Ano > Ano._10ºAno Then
                    dataTerminoAluno = Date.Now.Date
                End If
                Dim numMatricula As Integer = drTmp.Try("PK_Matricula", 0)
                Dim argIDAluno As Integer = drTmp.Try("FK_Aluno", 0)
                Dim listaProSumario As New List(Of Integer)

                ' Summary ids already present for this student are excluded, including synthetic
                ' rows added for an earlier enrolment of the same student, so no lesson is counted
                ' twice.
                Dim faltasDisc = (From c In ListaFaltasGlobal Where c.PK_Aluno = argIDAluno).ToList()

                If faltasDisc.Count > 0 Then
                    listaProSumario = (From c In faltasDisc Select c.FK_ProfessorSumario).Distinct.ToList
                End If

                ' Adding 0 keeps the NOT IN list from being empty.
                If listaProSumario.Count = 0 Then
                    listaProSumario.Add(0)
                End If

                Dim listaTurnos As New List(Of Integer)
                ' Shifts of the student across the course offer. A student with none gets no
                ' synthetic rows.
                listaTurnos = matService.getPKsOfertaTurno3AnosAluno(objMatrizCur.Fk_Disciplina, argIDAluno, NumeroOfertaCurso)

                If listaTurnos.Count = 0 Then
                    Continue For
                End If

                SQLStr = "SELECT " & ProfessorSumario.DataSumarioColumn.QualifiedName & ", " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " &
                            ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & ", " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & ", " & ProfessorSumario.DescricaoSumarioColumn.QualifiedName & ", " &
                            ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " &
                            MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", " &
                            ProfessorSumario.HoraInicioColumn.QualifiedName & " AS " & ProfessorSumario.Columns.HoraInicio & ", " & ProfessorSumario.HoraFimColumn.QualifiedName & " AS " & ProfessorSumario.Columns.HoraFim & " "
                SQLStr &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
                SQLStr &= Tables.AnoLectivoTempoLectivoTurma & " ON " & ProfessorSumario.Fk_TempoLectivoColumn.QualifiedName & " = " & AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
                SQLStr &= Tables.Turma & " ON " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " "
                ' NumeroOfertaCurso and FKMatrizCurricular are bound as parameters, while the
                ' shift list, summary list and dates are written into the text.
                SQLStr &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumeroOfertaCurso) AND (" & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = @FKMatrizCurricular) AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " IN " & BuildIN(listaTurnos, "") & ") "
                SQLStr &= "AND (" & SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, dataInicioSistema, dataTerminoAluno) & ") AND (" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & " NOT IN " & BuildIN(listaProSumario, "") & ") "

                ' dtTmp is reused here; the absence table is no longer needed.
                dtTmp = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLStr, SQL.Parameter("NumeroOfertaCurso", NumeroOfertaCurso), SQL.Parameter("FKMatrizCurricular", FKMatrizCurricular))

                For Each dr As DataRow In dtTmp.Rows
                    ' Each synthetic row uses -999 as its absence id, the Justificada type, letter
                    ' "J*" and slot 0, plus the summary's own module and hours. It also carries
                    ' the summary id, so later enrolments of the same student exclude it.
                    ListaFaltasGlobal.Add(New DTOFaltasAlunoDisciplinaDiscriminado(argIDAluno, -999, dr.Try("DataSumario", New Date(1900, 1, 1)).Date, TipoFaltaEnum.Justificada, "J*", 0, "0", IDDisciplina, disc.NomeExtenso,
                                                                               dr.Try("Pk_ModuloCurricular", 0), dr.Try("Codigo", ""), dr.Try("Designacao", ""), dr.Try("HoraInicio", ""), dr.Try("HoraFim", ""), "",
                                                                               Nothing, numMatricula, dr.Try("Pk_ProfessorSumario", 0)))

                Next

            Next

        End If

        ' Real absences come first, grouped by student; synthetic rows follow in enrolment-row
        ' order.
        Return ListaFaltasGlobal
    End Function

End Class
End Namespace
