' Gathers data for school-record maintenance helpers in the AuxiliosService partial class: a
' report of module grades given to students whose attendance is below a limit, a list of
' enrolments that have a qualification record but still lack final subject grades, a routine that
' computes and stores those missing grades, and a report of stored higher-education access
' averages that differ from a recalculation. Each method runs its own SQL through
' GalmelioMais.Core.SQL.Q on cnn, and on cnnIdent for student identity. It then works on the rows
' in memory with FaltasService, HabilitacaoService, TurmaService and UtilService.
' GetAlunosComHabilitacoesSemNotasFinais returns DTOs carrying PK_Matricula, the same kind of key
' that UpdateNotasFinaisDisciplinasHabilitacoes takes in its list. No state is kept between calls.
Imports BriteRix.DALIDENT
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENTDTOs
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Namespace DAL
Partial Public Class AuxiliosService

    ''' <summary>
    ''' Reports module grades dated between DataInicio and DataFim, in classes of AnoLetivo, for
    ''' students whose attendance in that module is below LimiteMinimo. All candidate grade rows
    ''' come from one query and are then grouped in memory by class, subject, shift offer and
    ''' module. FaltasService computes the attendance for each group, and only the rows under the
    ''' limit are kept. When nothing matches, the table is returned with its ten columns and no
    ''' rows.
    ''' </summary>
    Function CheckNotasAtribuidasAbaixoLimiteAssiduidade(ByVal IDEscola As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoLetivo As Integer, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal LimiteMinimo As Double, ByVal AnoCurricular123 As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal FaltasPorAnoLetivo As Boolean) As DataTable
        Dim dtRet As New DataTable
        Dim faltasService As New FaltasService
        Dim utilService As New UtilService
        Dim cursoService As New CursoServiceNew
        ' Computed once and passed unchanged to every GetAssiduidadeMatriculaModulos call below.
        Dim AnoLetivoParaPortaria235 As Integer = cursoService.GetAnoLetivoParaPortaria235("", False)

        ' Column order must match the positional Rows.Add further down. Processo and Nota are
        ' typed columns, so the text values added there are converted by the DataTable.
        dtRet.Columns.Add("Ano", GetType(String))
        dtRet.Columns.Add("Turma", GetType(String))
        dtRet.Columns.Add("Disciplina", GetType(String))
        dtRet.Columns.Add("CodigoModulo", GetType(String))
        dtRet.Columns.Add("NomeModulo", GetType(String))
        dtRet.Columns.Add("Processo", GetType(Integer))
        dtRet.Columns.Add("Aluno", GetType(String))
        dtRet.Columns.Add("Assiduidade", GetType(String))
        dtRet.Columns.Add("Nota", GetType(Double))
        dtRet.Columns.Add("DataNota", GetType(String))
        dtRet.AcceptChanges()


        ' Chooses how absences are counted. The default is FaltasPorCurso. A configured value of
        ' 1, 2 or 3 selects per course, per curricular year or per module, so 3 gives
        ' FaltasPorModulo. Any other value, or no value, keeps the default.
        Dim Config235 As UtilService.TipoConfigMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorCurso
        Dim configEscola As New Configuracao(1)
        If configEscola.TipoMXPortaria235HasValue Then
            Select Case configEscola.TipoMXPortaria235
                Case 1
                    Config235 = UtilService.TipoConfigMXPortaria235.FaltasPorCurso
                Case 2
                    Config235 = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                Case 3
                    Config235 = UtilService.TipoConfigMXPortaria235.FaltasPorModulo
            End Select
        End If


        Dim sql As String
        sql = "SELECT M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, M_Turma.PK_Turma, M_Turma.FK_Ano, "
        sql &= "M_Turma.Designacao AS NomeTurma, C_Disciplina.PK_Disciplina, C_Disciplina.NomeExtenso, M_OfertaTurno.PK_OfertaTurno, "
        sql &= "C_ModuloCurricular.PK_ModuloCurricular, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao AS NomeModulo, M_Matricula.FK_Aluno, "
        sql &= "C_MatrizCurricular.PK_MatrizCurricular, C_MatrizCurricular.FK_ComponenteFormacao "
        sql &= "FROM M_LinhaMatriculaModulo INNER JOIN "
        sql &= "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo INNER JOIN "
        sql &= "M_LinhaMatricula ON M_LinhaMatriculaModulo.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
        sql &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        sql &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        sql &= "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular AND "
        sql &= "M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        sql &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        sql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        sql &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
        sql &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        sql &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina "
        ' The range is built from the date parts only, so the time of day in DataInicio and
        ' DataFim is ignored. Grades awarded by equivalence and zero grades never enter the
        ' report. AnoLetivo goes in as a query parameter.
        sql &= "WHERE (" & UtilService.SQLIsBetween("M_LinhaMatriculaModulo.DataNota", DataInicio.Date, DataFim.Date) & ") AND (M_LinhaMatriculaModulo.NotaPorEquivalencia <> 1) AND "
        sql &= "(M_Turma.AnoLectivo = @AnoLetivo) AND (M_LinhaMatriculaModulo.Nota <> 0)"

        Dim dtl As DataTable = GalmelioMais.Core.SQL.Q(cnn, sql, _
          GalmelioMais.Core.SQL.Parameter("AnoLetivo", AnoLetivo))

        ' Returns the empty, already-shaped table so callers always get the same columns.
        If dtl.Rows.Count = 0 Then Return dtRet

        ' dicAluno lives outside all the loops, so each student's identity is loaded through
        ' IdentAluno at most once, even when the student appears in many modules.
        Dim listPKTurma = dtl.Distinct("PK_Turma").ToList
        Dim dicAluno As New Dictionary(Of Integer, List(Of String))


        For i = 0 To listPKTurma.Count - 1
            ' Each nested level filters dtl again with a DataTable.Select expression built from
            ' integer keys, narrowing from class to subject to shift offer to module. One module
            ' group is the unit for which attendance is requested.
            Dim listPKDisciplina = dtl.Select("PK_Turma = " & listPKTurma(i) & "").Distinct("PK_Disciplina").ToList
            For j = 0 To listPKDisciplina.Count - 1
                Dim listPKOfertaturno = dtl.Select("PK_Turma = " & listPKTurma(i) & " AND PK_Disciplina = " & listPKDisciplina(j) & "").Distinct("PK_OfertaTurno").ToList
                For k = 0 To listPKOfertaturno.Count - 1
                    Dim listPKModuloCurricular = dtl.Select("PK_Turma = " & listPKTurma(i) & " AND PK_Disciplina = " & listPKDisciplina(j) & " AND PK_OfertaTurno = " & listPKOfertaturno(k) & "").Distinct("PK_ModuloCurricular").ToList
                    For L = 0 To listPKModuloCurricular.Count - 1

                        Dim listPk_MatriculasModulo = dtl.Select("PK_Turma = " & listPKTurma(i) & " AND PK_Disciplina = " & listPKDisciplina(j) & " AND PK_OfertaTurno = " & listPKOfertaturno(k) & " AND PK_ModuloCurricular = " & listPKModuloCurricular(L) & "").Distinct("PK_LinhaMatriculaModulo").ToList
                        ' Skips a module group that has no enrolment-module lines, so no
                        ' attendance call is made for it.
                        If listPk_MatriculasModulo.Count = 0 Then Continue For

                        Dim DescAno, DescTurma, DescDisciplina, CodigoModulo, DescModulo As String
                        DescAno = "" : DescTurma = "" : DescDisciplina = "" : CodigoModulo = "" : DescModulo = ""

                        Dim PK_OfertaTurno As Integer = 0
                        Dim PK_MatrizCurricular As Integer = 0
                        Dim Pk_ComponenteFormacao As Integer = 0

                        Dim dicNotas As New Dictionary(Of Integer, List(Of String))

                        ' The description and key variables are overwritten on every row and end
                        ' with the last row's values. Because of the filter, all rows in the group
                        ' share the same class, subject and module.
                        Dim rowsNotas As DataRow() = dtl.Select("PK_LinhaMatriculaModulo IN " & UtilService.BuildIN(listPk_MatriculasModulo, "") & "")
                        For Each rowNota As DataRow In rowsNotas

                            DescAno = UtilService.GetDescricaoAnoCurricular(rowNota.Try("FK_Ano", 0), AnoCurricular123)
                            DescTurma = rowNota.Try(Of String)("NomeTurma", "")
                            DescDisciplina = rowNota.Try(Of String)("NomeExtenso", "")
                            CodigoModulo = rowNota.Try(Of String)("Codigo", "")
                            DescModulo = rowNota.Try(Of String)("NomeModulo", "")

                            PK_OfertaTurno = rowNota.Try("PK_OfertaTurno", 0)
                            PK_MatrizCurricular = rowNota.Try("PK_MatrizCurricular", 0)
                            Pk_ComponenteFormacao = rowNota.Try("FK_ComponenteFormacao", 0)

                            Dim nota As Double = rowNota.Try(Of Double)("Nota", 0)
                            Dim dataNota As Date = rowNota.Try(Of Date)("DataNota", New Date(1900, 1, 1)).Date
                            Dim PK_LinhaMatriculaModulo As Integer = rowNota.Try("PK_LinhaMatriculaModulo", 0)
                            ' If an enrolment-module line appears in more than one row, only its
                            ' first row is kept. The entry holds the grade as text and the short
                            ' date string.
                            If Not dicNotas.ContainsKey(PK_LinhaMatriculaModulo) Then
                                dicNotas.Add(PK_LinhaMatriculaModulo, {CStr(nota), dataNota.ToShortDateString}.ToList)
                            End If

                            Dim PK_Aluno As Integer = rowNota.Try("FK_Aluno", 0)
                            If Not dicAluno.ContainsKey(PK_Aluno) Then
                                ' The entry holds the process number as text and the student's
                                ' name, later read back by index 0 and 1.
                                Dim alunoIdent As New IdentAluno(PK_Aluno)
                                dicAluno.Add(PK_Aluno, {CStr(alunoIdent.NumeroProcesso), alunoIdent.Nome}.ToList)
                            End If


                        Next

                        'LOOP MODULO
                        Dim lsAssiduidade As List(Of DTOAssiduidadeMatriculaModulo) = faltasService.GetAssiduidadeMatriculaModulos(IDEscola, listPKTurma(i), listPKDisciplina(j), listPKOfertaturno(k), listPKModuloCurricular(L), OrdemNaturalModulos, SumariosPorHoraInicioFim, listPk_MatriculasModulo, Config235, True, Pk_ComponenteFormacao, PK_MatrizCurricular, FaltasPorAnoLetivo, AnoLetivoParaPortaria235)

                        ' Attendance is computed in one call for all of the group's lines, using
                        ' the component and matrix keys taken from the last row. Only values
                        ' strictly below LimiteMinimo are reported: with a limit of 90, an
                        ' attendance of 90 is skipped and 89.5 is listed.
                        For Each assiduidadeModulo In lsAssiduidade.Where(Function(x) x.Assiduidade_Numerico < LimiteMinimo)

                            ' Both lookups use keys from the attendance result and read entries
                            ' filled from this group's rows: dicNotas is rebuilt per group and
                            ' dicAluno is shared across groups. lsAluno(0) goes into the Integer
                            ' Processo column and lsNota(0) into the Double Nota column.
                            Dim lsAluno = dicAluno(assiduidadeModulo.PK_Aluno)
                            Dim lsNota = dicNotas(assiduidadeModulo.PK_LinhaMatriculaModulo)
                            dtRet.Rows.Add(DescAno, DescTurma, DescDisciplina, CodigoModulo, DescModulo, lsAluno(0), lsAluno(1), assiduidadeModulo.Assiduidade_Texto, lsNota(0), lsNota(1))

                        Next

                        ' Marks this group's added rows as unchanged before the next group is
                        ' processed.
                        dtRet.AcceptChanges()
                    Next
                Next
            Next
        Next

        Return dtRet


    End Function


    ''' <summary>
    ''' Lists enrolments with a qualification record whose course average and MCD are both nonzero,
    ''' but which still have matching enrolment lines with ClassificacaoFinal 0. Those lines are
    ''' limited by the situation filter, offers with nonzero hours, and the exclusion of one subject
    ''' key. Each DTO carries the identity, curricular year, class description and latest
    ''' modification date; the remaining fields are zero or empty.
    ''' </summary>
    Function GetAlunosComHabilitacoesSemNotasFinais(ByVal AnoCurricular123 As Boolean) As List(Of DTODisciplinasHabilitacoes)
        Dim lsDTODisciplinasHabilitacoes As New List(Of DTODisciplinasHabilitacoes)
        Dim utilService As New UtilService


        ' The GROUP BY gives one row per enrolment and class. DataModificacao is the latest
        ' ModifiedOn among that enrolment's matching lines. The ORDER BY sorts the output by
        ' school year, then by curricular year.
        Dim sql As String = "SELECT M_Matricula.FK_Aluno, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, MAX(M_LinhaMatricula.ModifiedOn) AS DataModificacao, M_Matricula.PK_Matricula "
        sql &= "FROM M_LinhaMatricula INNER JOIN "
        sql &= "M_Habilitacao ON M_LinhaMatricula.FK_Matricula = M_Habilitacao.FK_Matricula INNER JOIN "
        sql &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula AND M_Habilitacao.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        sql &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        sql &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        sql &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        sql &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        sql &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "

        sql &= "WHERE (M_LinhaMatricula.FK_SituacaoMatricula = 1) AND (M_LinhaMatricula.ClassificacaoFinal = 0) AND (M_Habilitacao.MediaCurso <> 0) AND (M_Habilitacao.MCD <> 0) AND "
        sql &= "(M_OfertaCurricular.CargaHoraria <> 0) AND (C_MatrizCurricular.FK_Disciplina <> 323) "
        sql &= "GROUP BY M_Matricula.FK_Aluno, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, M_Matricula.PK_Matricula "

        sql &= "ORDER BY AnoLectivo, FK_Ano "


        Dim dtMatriculas As DataTable = GalmelioMais.Core.SQL.Q(cnn, sql, GalmelioMais.Core.SQL.EmptyParam)


        If dtMatriculas.Rows.Count = 0 Then Return lsDTODisciplinasHabilitacoes

        ' The distinct student keys feed a single IN query on cnnIdent, instead of one identity
        ' lookup per row.
        Dim lsIdsAlunos As List(Of Integer) = dtMatriculas.Distinct("FK_Aluno")


        sql = "SELECT PK_IdentAluno, NOME, NumeroProcesso FROM I_IdentAluno WHERE (PK_IdentAluno IN " & UtilService.BuildIN(lsIdsAlunos, "") & ")"

        Dim dtIdentAluno As DataTable = GalmelioMais.Core.SQL.Q(cnnIdent, sql, GalmelioMais.Core.SQL.EmptyParam)

        For Each r As DataRow In dtMatriculas.Rows

            Dim Processo As Integer = 0
            Dim Nome As String = ""

            Dim FK_Aluno As Integer = r.Try("FK_Aluno", 0)
            Dim FK_Ano As Integer = r.Try("FK_Ano", 0)
            Dim AnoLectivo As Integer = r.Try("AnoLectivo", 0)
            Dim PK_Matricula As Integer = r.Try("PK_Matricula", 0)
            Dim DescTurma As String = r.Try(Of String)("Designacao", "")
            Dim dataModificacao As String = r.Try(Of Date)("DataModificacao", New Date(1900, 1, 1)).ToShortDateString

            ' If a student is missing from the identity result, Processo stays 0 and Nome stays
            ' empty, but the DTO is still added.
            Dim dataIdentAluno As DataRow() = dtIdentAluno.Select("PK_IdentAluno = " & FK_Aluno & "")
            If dataIdentAluno.Count > 0 Then
                Processo = dataIdentAluno(0).Try("NumeroProcesso", 0)
                Nome = dataIdentAluno(0).Try(Of String)("Nome", "")


            End If

            Dim DescAno As String = ""
            ' Joins the year description and the class designation with a space, so a description
            ' D and class B give "D B".
            DescAno = UtilService.GetDescricaoAnoCurricular(FK_Ano, AnoCurricular123) & " " & DescTurma

            lsDTODisciplinasHabilitacoes.Add(New DTODisciplinasHabilitacoes(PK_Matricula, Nome, Processo, FK_Ano, DescAno, AnoLectivo, dataModificacao, 0, 0, 0.0, 0, "", 0, ""))

        Next

        Return lsDTODisciplinasHabilitacoes


    End Function

    ''' <summary>
    ''' For each student in the given enrolments, picks a class and computes final grades for the
    ''' subjects that have none. It then lets the Portuguese/PLNM check work on the whole list, and
    ''' finally logs and saves every nonzero final grade. The update log name is used for both the
    ''' log entry and the save.
    ''' </summary>
    Public Sub UpdateNotasFinaisDisciplinasHabilitacoes(ByVal ListaPKMatriculas As List(Of Integer), ByVal OrdemNaturalModulos As Boolean, ByVal EnderecoIP As String, ByVal LogUtilizador As String, ByVal AnoCurricular123 As Boolean, ByVal CodigoEscolaMISI As String)

        Dim sql As String = ""
        Dim utilService As New UtilService
        Dim turmaService As New TurmaService
        Dim habilitacaoService As New HabilitacaoService
        Dim logServiceNew As New LogService
        Dim dicTurma As New Dictionary(Of Integer, List(Of Integer))


        ' Returns one row per student, counting only lines still without a final grade. When those
        ' lines span several classes, MAX keeps the highest FK_Turma.
        sql = "SELECT M_Matricula.FK_Aluno, MAX(M_OfertaCurricular.FK_Turma) AS FK_Turma "
        sql &= "FROM M_LinhaMatricula INNER JOIN "
        sql &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        sql &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        sql &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula "
        sql &= "WHERE (M_LinhaMatricula.FK_Matricula IN " & UtilService.BuildIN(ListaPKMatriculas, "") & ") AND (M_LinhaMatricula.ClassificacaoFinal = 0) "
        sql &= "GROUP BY M_Matricula.FK_Aluno "


        Dim dtMatriculas As DataTable = GalmelioMais.Core.SQL.Q(cnn, sql, GalmelioMais.Core.SQL.EmptyParam)

        For Each dr As DataRow In dtMatriculas.Rows

            Dim lsPK_Turma As New List(Of Integer)
            Dim FK_Aluno As Integer = dr.Try("FK_Aluno", 0)
            Dim FK_Turma As Integer = dr.Try("FK_Turma", 0)
            ' dicTurma caches the DaLista3TurmasCurso result per class, so students in the same
            ' class reuse it.
            If Not dicTurma.ContainsKey(FK_Turma) Then
                dicTurma.Add(FK_Turma, turmaService.DaLista3TurmasCurso(FK_Turma, 1))
            End If
            lsPK_Turma = dicTurma(FK_Turma)


            Dim lsDisciplinas As List(Of DTODisciplinasHabilitacoes) = habilitacaoService.DaListaDisciplinasHabilitacoes(FK_Turma, FK_Aluno, 1, CodigoEscolaMISI, "")

            Dim notasmodificadas As Boolean = False

            ' FCT and subjects that already have a grade are left untouched. notasmodificadas
            ' becomes True once any grade is computed, even when the computed value is 0.
            For Each dtd As DTODisciplinasHabilitacoes In lsDisciplinas
                If dtd.Pk_Disciplina = BriteRix.Disciplina.FCT Then Continue For
                If dtd.ClassificacaoFinal <> 0 Then Continue For
                Dim NotaFinalDisciplina As Double = habilitacaoService.CalculaNotaFinalDisciplina(lsPK_Turma, dtd.PK_LinhaMatricula, dtd.Pk_OfertaCurricular, FK_Aluno, dtd.Pk_Disciplina, OrdemNaturalModulos, AnoCurricular123, 0, dtd._FKComponenteFormacao)
                dtd.ClassificacaoFinal = NotaFinalDisciplina
                notasmodificadas = True
            Next

            If notasmodificadas Then
                ' Runs after all computations and before saving, so any change it makes to the
                ' list entries is what gets saved.
                habilitacaoService.CheckNotaFinalPortuguesComPLNM(lsDisciplinas, FK_Aluno, OrdemNaturalModulos, AnoCurricular123)
                For Each dtd In lsDisciplinas
                    If dtd.Pk_Disciplina = BriteRix.Disciplina.FCT Then Continue For
                    ' Every non-FCT subject with a nonzero grade is logged and saved, including
                    ' subjects that already had a grade before this call. A computed 0 is never
                    ' written.
                    If dtd.ClassificacaoFinal = 0 Then Continue For

                    ' The log entry is written before the line is loaded, so it is recorded
                    ' whether or not the save below takes place.
                    logServiceNew.SaveLog("AUXILIO COLOCA NOTAS FINAIS HABILITACOES", EnderecoIP, "Colocou Nota:" & dtd.ClassificacaoFinal & " na LinhaMatricula:" & dtd.PK_LinhaMatricula & " na Disciplina:" & dtd.NomeExtenso & " no PKAluno:" & FK_Aluno & "", "", Nothing, LogUtilizador, dtd.PK_LinhaMatricula)
                    Dim oLinhaMatricula As New LinhaMatricula(dtd.PK_LinhaMatricula)
                    ' Saves only when the LinhaMatricula with that key exists.
                    If Not oLinhaMatricula.IsNew Then
                        oLinhaMatricula.ClassificacaoFinal = dtd.ClassificacaoFinal
                        oLinhaMatricula.Save("AUXILIO COLOCA NOTAS FINAIS HABILITACOES")
                    End If

                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Lists students whose stored MediaAcessoES differs from the value HabilitacaoService
    ''' recalculates from MCD, FCT and PAP. The result has process number, name, stored average and
    ''' recalculated average.
    ''' </summary>
    Public Function GetAlunosMediaAcessoErrada() As DataTable
        Dim utilService As New UtilService
        Dim habilitacaoService As New HabilitacaoService
        Dim dtRetorno As New DataTable

        dtRetorno.Columns.Add("Processo", GetType(Integer))
        dtRetorno.Columns.Add("Nome", GetType(String))
        dtRetorno.Columns.Add("Media_Atual", GetType(Integer))
        dtRetorno.Columns.Add("Media_Recalculada", GetType(Integer))

        dtRetorno.AcceptChanges()

        Dim sql As String = "SELECT  M_Habilitacao.PK_Habilitacao, M_Habilitacao.FK_Matricula, M_Habilitacao.PAP, M_Habilitacao.FCT, M_Habilitacao.MCD, M_Habilitacao.MediaAcessoES, M_Matricula.FK_Aluno "
        ' The nested join links the chain from M_OfertaCurricular to M_Matricula to M_Turma
        ' through the trailing ON. The WHERE limits rows to classes from a fixed school year
        ' onward and records modified on or after a fixed date. The GROUP BY collapses the many
        ' joined enrolment lines into one row per qualification record, and the HAVING keeps
        ' records where MCD, MediaAcessoES, PAP and FCT are all nonzero.
        sql &= "FROM M_Turma INNER JOIN "
        sql &= "M_OfertaCurricular INNER JOIN "
        sql &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        sql &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        sql &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula ON M_Turma.PK_Turma = M_OfertaCurricular.FK_Turma INNER JOIN "
        sql &= "M_Habilitacao ON M_Matricula.PK_Matricula = M_Habilitacao.FK_Matricula "
        sql &= "WHERE(M_Turma.AnoLectivo >= 2011) AND " & UtilService.SQLDateGreaterOrEqual(Habilitacao.ModifiedOnColumn.QualifiedName, #07/15/2014#) & " "
        sql &= "GROUP BY M_Habilitacao.PK_Habilitacao, M_Habilitacao.FK_Matricula, M_Habilitacao.PAP, M_Habilitacao.FCT, M_Habilitacao.MCD, M_Habilitacao.MediaAcessoES, M_Matricula.FK_Aluno "
        sql &= "HAVING (M_Habilitacao.MCD <> 0) AND (M_Habilitacao.MediaAcessoES <> 0) AND (M_Habilitacao.PAP <> 0) AND (M_Habilitacao.FCT <> 0) "

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(cnn, sql, GalmelioMais.Core.SQL.EmptyParam)


        For Each dr As DataRow In dt.Rows

            Dim MCD As Decimal = dr.Try(Of Decimal)("MCD", 0)
            Dim FCT As Decimal = dr.Try(Of Decimal)("FCT", 0)
            Dim PAP As Decimal = dr.Try(Of Decimal)("PAP", 0)
            Dim MediaAcessoES As Integer = dr.Try("MediaAcessoES", 0)
            Dim FK_Aluno As Integer = dr.Try("FK_Aluno", 0)

            ' Passes an empty subject list along with the three values. CInt rounds half to even,
            ' so 14.5 becomes 14 and 15.5 becomes 16, and the comparison is then made between
            ' integers.
            Dim MediaAcessoES_Calc As Integer = CInt(habilitacaoService.CalculaNotaMediaAcessoEnsinoSuperior(New List(Of DTODisciplinasHabilitacoes), MCD, FCT, PAP))
            If Not (MediaAcessoES = MediaAcessoES_Calc) Then

                ' Identity is loaded for each mismatching record, with no cache, so a student with
                ' several records is looked up several times.
                Dim IdentAluno As New BriteRix.DALIDENT.IdentAluno(FK_Aluno)

                dtRetorno.Rows.Add(IdentAluno.NumeroProcesso, IdentAluno.Nome, MediaAcessoES, MediaAcessoES_Calc)
                dtRetorno.AcceptChanges()
            End If

        Next

        Return dtRetorno
    End Function

End Class
End Namespace
