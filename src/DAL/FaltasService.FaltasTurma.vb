' Builds the list of a class's absences, one entry per absence row, each tagged with the
' curricular module taught in that lesson. Three SQL statements are run: one for the absences, one
' for lesson summaries tied to a shift offer, and one for summaries whose shift offer is 0, the
' last two joined by UNION. The summaries table gets a numeric date column so that
' DataTable.Select can match it against an absence's date. Each absence's module is looked up
' first through its own summary, then by discipline, time slot, date and shift, and last through
' CheckFaltasSemModulo over the discipline's other shifts.
Imports System.Web.Script.Serialization
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Dates
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Extensions.DataTypeConversions
Imports BriteRix.DALDTOs
Imports BriteRix.DAL.FaltasService
Imports InovarServices.Model
Imports ServiceStack.Text

Namespace DAL
Partial Public Class FaltasService
    ''' <summary>
    ''' UtilService instance whose TryGetValue converts the module columns in the first lookup pass
    ''' of DaListaFaltasTurma_InovarAlunos.
    ''' </summary>
    Private ServicoUtil As UtilService


#Region "Sumários"

#Region "Faltas"

    ''' <summary>
    ''' Returns one DTO per grouped absence row, in the query's order: newest date first, then time
    ''' slot and start hour ascending. SoFaltasdoAnoLectivo limits results to idTurma and the
    ''' DataInicio..DataFim range. Otherwise the students of idTurma are taken across up to three
    ''' classes of the course, with no lower date bound. OrdemNaturalModulos chooses whether the
    ''' module code comes from Codigo (True) or Ordem (False).
    ''' </summary>
    Public Function DaListaFaltasTurma_InovarAlunos(ByVal idTurma As Integer, DataInicio As Date, DataFim As Date, SoFaltasdoAnoLectivo As Boolean, IDEscola As Integer, OrdemNaturalModulos As Boolean) As List(Of DTOFaltasAlunoDisciplinaDiscriminado)
        Dim sc As New TurmaService
        Dim dtFaltas As New DataTable
        Dim dtModulos As New DataTable
        Dim ListaFaltas As New List(Of DTOFaltasAlunoDisciplinaDiscriminado)

        ' Absence rows reach the curricular matrix through the enrollment line's shift offer. The
        ' slot column is aliased as Tempo so later DataTable filters and Try calls can read it by
        ' that name.
        Dim strQueryFaltas As String = SubSonic.DB.Select(Matricula.Columns.Pk_Matricula, Matricula.Columns.Fk_Aluno, LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta, LinhaMatriculaFaltum.Columns.DataFalta, TempoTipoFaltum.Columns.Fk_TipoFalta, TempoTipoFaltum.TempoColumn.QualifiedName & " " & TempoTipoFaltum.Columns.Tempo, TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta, MatrizCurricular.Columns.Fk_Disciplina,
                                                                 TempoTipoFaltum.Columns.HoraInicio, TempoTipoFaltum.Columns.HoraTermo, OfertaTurno.Columns.Pk_OfertaTurno, TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName,
                                                             MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName).From(LinhaMatriculaFaltum.Schema).
            InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
            InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
            InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
            InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).
            InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
            InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            BuildSqlStatement()
        ' Summaries that have a shift offer, with their time slot, module distribution order and
        ' module data. DataNumerico is a zero placeholder column that is filled in after loading.
        Dim strQuerySumarios As String = SubSonic.DB.Select(ProfessorSumario.Columns.DataSumario, ProfessorSumario.Columns.Fk_Disciplina,
                 ProfessorSumario.Columns.Fk_DistribuicaoModulo, ProfessorSumario.Columns.Pk_ProfessorSumario, AnoLectivoTempoLectivoTurma.Columns.Tempo,
                DistribuicaoModulo.OrdemColumn.QualifiedName, ModuloCurricular.Columns.Pk_ModuloCurricular,
                ModuloCurricular.Columns.Codigo, ModuloCurricular.Columns.Designacao, ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName,
                MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, " CAST(0 AS INT) AS DataNumerico ").
                From(ProfessorSumario.Schema).
                InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn).
                InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).
                InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorSumario.Fk_OfertaTurnoColumn).
                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                BuildSqlStatement

        ' Summaries with no shift offer (Fk_OfertaTurno = 0) cannot reach the matrix through
        ' OfertaTurno. They go through the module distribution's curricular offer instead. The
        ' column list mirrors strQuerySumarios, because UNION aligns columns by position.
        Dim strQuerySumariosMistos As String

        strQuerySumariosMistos = "SELECT " _
                        & ProfessorSumario.DataSumarioColumn.QualifiedName & ", " _
                        & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & ", " _
                        & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & ", " _
                        & " " & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ", " _
                        & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & ", " _
                        & DistribuicaoModulo.OrdemColumn.QualifiedName & ", " _
                        & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " _
                        & " " & ModuloCurricular.CodigoColumn.QualifiedName & ", " _
                        & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " _
                        & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & ", " _
                        & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " _
                        & " CAST(0 AS INT) AS DataNumerico "

        strQuerySumariosMistos = strQuerySumariosMistos & "FROM " & Tables.MatrizCurricular & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.DistribuicaoCurricular & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.ProfessorSumario & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.AnoLectivoTempoLectivoTurma & " ON " & ProfessorSumario.Fk_TempoLectivoColumn.QualifiedName & " = " & AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.DistribuicaoModulo & " ON " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
        strQuerySumariosMistos = strQuerySumariosMistos & Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " ON "
        strQuerySumariosMistos = strQuerySumariosMistos & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " ON "
        strQuerySumariosMistos = strQuerySumariosMistos & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " "
        ' WHERE is already opened here, so the filters added below start with AND, while the other
        ' two queries get their own WHERE.
        strQuerySumariosMistos = strQuerySumariosMistos & "WHERE (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = 0) "

        ''------------------------------------------------------------------------------------------------------

        If SoFaltasdoAnoLectivo Then
            ' Year-bounded mode: only the given class, with absences and summaries inside the
            ' inclusive date range compared on date only.
            strQueryFaltas = strQueryFaltas & "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " = " & idTurma & ") " & _
            "AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "

            strQuerySumarios = strQuerySumarios & "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & idTurma & ") " & _
            "AND (" & UtilService.SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "

            strQuerySumariosMistos = strQuerySumariosMistos & "AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & idTurma & ") " & _
            "AND (" & UtilService.SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "


        Else 'Se a nova tiver alunos de outra turma do curso
            ' The list is padded with zeros so that indexes 0 to 2 always exist. With 1 class
            ' returned, the loop runs for i = 1 to 3 and adds three zeros. A 0 turma id in the IN
            ' list matches no real class.
            Dim Lista3TurmasCurso As List(Of Integer) = sc.DaLista3TurmasCurso(idTurma, IDEscola)
            For i = Lista3TurmasCurso.Count To 3
                Lista3TurmasCurso.Add(0)
            Next
            ' Absences are filtered by this class's students but may come from any of the course's
            ' classes, which covers students who moved in from another class of the course.
            Dim idsAlunos As List(Of Integer) = (New TurmaWebService).GetPKsAlunosDaTurma(idTurma)
            strQueryFaltas = strQueryFaltas & "WHERE (" & Matricula.Columns.Fk_Aluno & " IN " & UtilService.BuildIN(idsAlunos, "") & ") AND (" & OfertaCurricular.Columns.Fk_Turma & " IN (" & Lista3TurmasCurso(0) & ", " & Lista3TurmasCurso(1) & ", " & Lista3TurmasCurso(2) & ")) AND (" & UtilService.SQLDateLessOrEqual(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataFim.Date) & ") "

            strQuerySumarios = strQuerySumarios & "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " IN (" & Lista3TurmasCurso(0) & ", " & Lista3TurmasCurso(1) & ", " & Lista3TurmasCurso(2) & ")) AND (" & UtilService.SQLDateLessOrEqual(ProfessorSumario.DataSumarioColumn.QualifiedName, DataFim.Date) & ") "

            strQuerySumariosMistos = strQuerySumariosMistos & "AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " IN (" & Lista3TurmasCurso(0) & ", " & Lista3TurmasCurso(1) & ", " & Lista3TurmasCurso(2) & ")) AND (" & UtilService.SQLDateLessOrEqual(ProfessorSumario.DataSumarioColumn.QualifiedName, DataFim.Date) & ") "

        End If

        ' Grouping by every selected column collapses identical rows that the joins could repeat.
        strQueryFaltas = strQueryFaltas & "GROUP BY " & Matricula.Columns.Pk_Matricula & ", " & Matricula.Columns.Fk_Aluno & ", " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta & ", " & TempoTipoFaltum.Columns.Fk_TipoFalta & ", " & LinhaMatriculaFaltum.Columns.DataFalta & ", " &
            TempoTipoFaltum.TempoColumn.QualifiedName & ", " & TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta & ", " & MatrizCurricular.Columns.Fk_Disciplina & ", " &
            TempoTipoFaltum.Columns.HoraInicio & ", " & TempoTipoFaltum.Columns.HoraTermo & ", " & OfertaTurno.Columns.Pk_OfertaTurno & ", " & TempoTipoFaltum.Fk_ProfessorSumarioColumn.QualifiedName & ", " &
            MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " "
        strQueryFaltas = strQueryFaltas & "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " DESC, " & TempoTipoFaltum.TempoColumn.QualifiedName & " ASC, " & TempoTipoFaltum.Columns.HoraInicio & " ASC"

        ' Each query runs with no parameters, and the ids are concatenated into the SQL text.
        dtFaltas = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strQueryFaltas, SQL.EmptyParam)

        ' UNION, unlike UNION ALL, also removes summary rows that are identical across the two
        ' result sets.
        Dim querySQL As String = strQuerySumarios & " UNION " & strQuerySumariosMistos

        dtModulos = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, querySQL, SQL.EmptyParam)

        ' Each summary's date is converted to the same numeric form as DataDaFaltaNumerico, so
        ' Select filters can compare dates as integers. A missing date falls back to 1900-01-01.
        ' AcceptChanges clears the row states after the bulk edit.
        dtModulos.Columns.Item("DataNumerico").ReadOnly = False
        For Each drSumarios As DataRow In dtModulos.Rows
            drSumarios("DataNumerico") = CInt(drSumarios.Try("DataSumario", #01/01/1900#).ToSqlDate)
        Next
        dtModulos.AcceptChanges()

        Dim dicTurnosPorMatriz As New Dictionary(Of Integer, List(Of Integer))
        ' Only summaries that absences actually point to are sent to
        ' GetListaIDsSumarioAulasConjuntas; 0 means no linked summary. The dictionary stays empty
        ' when no absence has one.
        Dim lPKsSumarios As List(Of Integer) = dtFaltas.Distinct("FK_ProfessorSumario").ToList
        Dim dicSumariosPorModuloConjunto As New Dictionary(Of Integer, List(Of Integer))
        lPKsSumarios.RemoveAll(Function(x) x = 0)
        If lPKsSumarios.Count > 0 Then
            dicSumariosPorModuloConjunto = (New ProfessorWebServise).GetListaIDsSumarioAulasConjuntas(lPKsSumarios)
        End If

        ' For each absence, PKModulo stays 0 and the code and description stay empty unless one of
        ' the lookups below finds a module.
        For Each dr As DataRow In dtFaltas.Rows
            Dim tipoFalta As New TipoFaltum(CInt(dr("FK_TipoFalta")))
            Dim disc As New Disciplina(CInt(dr("FK_Disciplina")))
            Dim FKOftTurno As Integer = dr.Try("PK_OfertaTurno", 0)
            ' The fallback matches either summaries without a shift (0) or summaries on the
            ' absence's own shift.
            Dim lFKOftTurno As List(Of Integer) = {0, FKOftTurno}.ToList
            Dim IDSumario As Integer = dr.Try("Fk_ProfessorSumario", 0)
            Dim pkMatrizFalta As Integer = dr.Try("PK_MatrizCurricular", 0)
            Dim IDComponenteFormacao As Integer = dr.Try("Fk_ComponenteFormacao", 0)
            Dim PKAluno As Integer = dr.Try("FK_Aluno", 0)
            Dim PKMatricula As Integer = dr.Try("PK_Matricula", 0)
            Dim DataDaFalta As Date = UtilService.CDateMinha(CStr(dr("DataFalta"))).Date
            Dim DataDaFaltaNumerico As String = dr.Try("DataFalta", #01/01/1900#).ToSqlDate
            Dim PKModulo As Integer = 0
            Dim DescricaoModulo As String = ""
            Dim CodigoModulo As String = ""


            ' Step 1: a linked summary is preferred. If it belongs to a joint-lesson group, any
            ' summary in that group is accepted. If neither gives rows, the search falls back to
            ' discipline, slot, date and shift.
            Dim drModulos() As DataRow = Nothing
            If IDSumario > 0 Then
                'Verifica se tem modulo correspondente masi concretamente
                If dicSumariosPorModuloConjunto.ContainsKey(IDSumario) Then
                    drModulos = dtModulos.Select("Pk_ProfessorSumario IN " & UtilService.BuildIN(dicSumariosPorModuloConjunto(IDSumario), "") & "")
                Else
                    drModulos = dtModulos.Select("Pk_ProfessorSumario = " & IDSumario & "")
                End If

                'Verifica se tem modulo correspondente
                If drModulos.Length = 0 Then
                    drModulos = dtModulos.Select("FK_Disciplina = " & disc.Pk_Disciplina & " AND Tempo = " & CInt(dr("Tempo")) & " AND DataNumerico = " & DataDaFaltaNumerico & " AND FK_OfertaTurno IN (" & lFKOftTurno.ToCsv & ") ")
                End If
            Else
                drModulos = dtModulos.Select("FK_Disciplina = " & disc.Pk_Disciplina & " AND Tempo = " & CInt(dr("Tempo")) & " AND DataNumerico = " & DataDaFaltaNumerico & " AND FK_OfertaTurno IN (" & lFKOftTurno.ToCsv & ") ")
            End If

            ' Only a row dated on the absence day is accepted, and the first such row wins. Rows
            ' found through a joint-lesson summary id may carry other dates.
            For Each drow As DataRow In drModulos
                Dim Data = UtilService.CDateMinha(CStr(drow("DataSumario"))).Date
                If Date.Compare(DataDaFalta, Data) = 0 Then
                    If OrdemNaturalModulos Then
                        CodigoModulo = ServicoUtil.TryGetValue(Of String)(drow("Codigo"), "")
                    Else
                        CodigoModulo = ServicoUtil.TryGetValue(Of String)(drow("Ordem"), "")
                    End If
                    PKModulo = ServicoUtil.TryGetValue(Of Integer)(drow("PK_ModuloCurricular"), 0)
                    DescricaoModulo = ServicoUtil.TryGetValue(Of String)(drow("Designacao"), "")
                    Exit For
                End If
            Next


            ' Step 3, used only when no module was found: search the discipline's other shifts.
            ' The list is cached per curricular matrix. The entry is built from the first absence
            ' that needs it, with that absence's shift and the 0 placeholder removed.
            If PKModulo = 0 Then
                If Not dicTurnosPorMatriz.ContainsKey(pkMatrizFalta) Then
                    'Pequeno pormenor para poder usar esta funçao para disciplinas vindo da ficha ou boletim do aluno e da turma 
                    Dim lTurnos As New List(Of Integer)
                    ' In year mode the shifts come from the class's discipline. Otherwise they
                    ' come from the student's enrollments over three years of the course offer
                    ' number, based on the student of the first absence cached for that matrix.
                    If SoFaltasdoAnoLectivo Then
                        lTurnos = (New TurmaService).DaListaTurnosDisciplina(idTurma, pkMatrizFalta)
                    Else
                        Dim cursoTurma As New Turma(idTurma)
                        lTurnos = (New MatriculaService).getPKsOfertaTurno3AnosAluno(disc.Pk_Disciplina, PKAluno, cursoTurma.NumeroOfertaCurso)
                    End If
                    dicTurnosPorMatriz.Add(pkMatrizFalta, lTurnos.Except(lFKOftTurno).ToList)
                End If
                CheckFaltasSemModulo(dtModulos, disc.Pk_Disciplina, dr.Try("Tempo", 0), DataDaFaltaNumerico, IDComponenteFormacao, dicTurnosPorMatriz(pkMatrizFalta), OrdemNaturalModulos, CodigoModulo, PKModulo, DescricaoModulo)
            End If

            ' Tempo is passed twice, as an integer and as text. HoraInicio and HoraTermo default
            ' to "00:00", and the justification reason stays Nothing when absent.
            ListaFaltas.Add(New DTOFaltasAlunoDisciplinaDiscriminado(PKAluno, dr.Try("Pk_LinhaMatriculaFalta", 0), DataDaFalta, dr.Try("FK_TipoFalta", 0), tipoFalta.Letra, dr.Try("Tempo", 0), dr.Try(Of String)("Tempo", ""), disc.Pk_Disciplina, disc.NomeExtenso,
                            PKModulo, CodigoModulo, DescricaoModulo, dr.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dr.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"), "", dr.Try(Of Integer?)(TempoTipoFaltum.Columns.Fk_MotivoJustificacaoFalta),
                                                            PKMatricula, IDSumario))
        Next

        Return ListaFaltas
    End Function

    ''' <summary>
    ''' Searches the summaries for a module on the given discipline, slot, numeric date, training
    ''' component and any of the listed shifts. The first match fills the ByRef outputs. With an
    ''' empty shift list, or no match, the caller's values are left unchanged.
    ''' </summary>
    Sub CheckFaltasSemModulo(ByVal DSModulos As DataTable, ByVal FKDisciplina As Integer, Tempo As Integer, DataFaltaNumerico As String, ByVal IdComponenteFormacao As Integer, ByVal LFKOftTurno As List(Of Integer), ByVal OrdemNaturalModulos As Boolean,
                             ByRef CodigoModulo As String, ByRef PKModulo As Integer, ByRef DescricaoModulo As String)

        ' Exits early so that BuildIN is never asked for an empty IN list.
        If LFKOftTurno.Count = 0 Then Exit Sub

        ' Unlike the lookup in DaListaFaltasTurma_InovarAlunos, this one also requires the same
        ' training component. It does not re-check the date, because DataNumerico already equals
        ' the absence date.
        Dim drModulos As DataRow() = DSModulos.Select("FK_Disciplina = " & FKDisciplina & " AND Tempo = " & Tempo & " AND DataNumerico = " & DataFaltaNumerico & "  AND FK_ComponenteFormacao = " & IdComponenteFormacao & " AND FK_OfertaTurno IN " & UtilService.BuildIN(LFKOftTurno, "") & "")
        For Each drow As DataRow In drModulos
            If OrdemNaturalModulos Then
                CodigoModulo = drow.Try("Codigo", "")
            Else
                CodigoModulo = drow.Try("Ordem", "")
            End If
            PKModulo = drow.Try("PK_ModuloCurricular", 0)
            DescricaoModulo = drow.Try("Designacao", "")
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Same shift-based search without discipline or component filters: it matches on slot, numeric
    ''' date and shift only. The first match fills the summary, module distribution, module and hour
    ''' outputs as well as the module code and description. OrdemANQModulos chooses Codigo (True) or
    ''' Ordem (False) as the code.
    ''' </summary>
    Sub CheckFaltasSemModulo(ByVal DSModulos As DataTable, ByVal Tempo As Integer, DataFaltaNumerico As String, ByVal LFKOfertaTurno As List(Of Integer), ByRef DescricaoSumario As String,
                             ByRef PKSumario As Integer, ByRef PKDistribuicaoModulo As Integer,
                             ByRef PKModulo As Integer, ByRef HInicio As String, ByRef HFim As String, ByVal OrdemANQModulos As Boolean, ByRef CodigoModulo As String, ByRef DescricaoModulo As String)

        ' With no shifts to search, every ByRef argument keeps the value the caller passed in.
        If LFKOfertaTurno.Count = 0 Then Exit Sub

        ' The rows come in whatever order Select returns them, so when several summaries share
        ' slot, date and shift, the one used is the first returned.
        Dim drModulos As DataRow() = DSModulos.Select("Tempo = " & Tempo & " AND DataNumerico = " & DataFaltaNumerico & " AND FK_OfertaTurno in " & UtilService.BuildIN(LFKOfertaTurno, "") & "")
        For Each drow As DataRow In drModulos
            DescricaoSumario = drow.Try("DescricaoSumario", "")
            PKSumario = drow.Try("Pk_ProfessorSumario", 0)
            PKDistribuicaoModulo = drow.Try("FK_DistribuicaoModulo", 0)
            PKModulo = drow.Try("PK_ModuloCurricular", 0)
            HInicio = drow.Try("HoraInicio", "")
            HFim = drow.Try("HoraFim", "")
            If OrdemANQModulos Then
                CodigoModulo = drow.Try("Codigo", "")
            Else
                CodigoModulo = drow.Try("Ordem", "")
            End If
            DescricaoModulo = drow.Try("Designacao", "")
            Exit For
        Next
    End Sub

#End Region


#End Region


End Class
End Namespace
