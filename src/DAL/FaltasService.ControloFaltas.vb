Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports BriteRix.BLL
Imports BriteRix.DAL

Namespace DAL
Partial Public Class FaltasService

#Region "Controlo de Faltas/Pauta"

    ''' <summary>
    ''' Returns (periods, hours). A result of -1 with zero hours means there is nothing to count: no
    ''' enrolment date, a range ending before the enrolment, or the maximum-flag case at the end.
    ''' </summary>
    Public Function DaTotalTemposEHorasFaltasAlunoAM_EF_TR_MT(IDMatricula As Integer, DataInicio As Date, DataFim As Date, DataSituacao As Date, IDDisciplinaParaConsulta As Integer, IDTurma As Integer, LAlunosModulos_EF_NF As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date))), IncluirSumariosNormaisFCT As Boolean, FKSituacaoAB As Integer) As Tuple(Of Integer, TimeSpan)
        Dim DT As DataTable = New DataTable()
        Dim DSSumariosDisciplina As DataSet
        Dim SQL As String = ""
        Dim LIDSumarios As List(Of Date) = New List(Of Date)
        Dim TotalTemposTurma As Integer = -1
        Dim TotalTemposOriginal As Integer = 0
        Dim TotalTemposGuiao As Integer = 0
        Dim TotalTempos As Integer
        Dim TemAusenciasNoSumarios_Original As Boolean = False
        Dim TemAusenciasNoSumarios_Maximo As Boolean = False
        Dim TemAusenciasNoSumarios_Guiao As Boolean = False
        Dim DataFimSumarios As Date
        Dim TotHorasOriginal As TimeSpan = New TimeSpan(0, 0, 0)
        Dim TotHorasGuiao As TimeSpan = New TimeSpan(0, 0, 0)
        Dim TotHoras As TimeSpan = New TimeSpan(0, 0, 0)
        Dim MaxTempoTurma As TimeSpan = New TimeSpan(0, 0, 0)


        Dim TurmaAluno As New Turma(IDTurma)
        Dim MatriculaAluno As New Matricula(IDMatricula)

        Dim dtSituacoesBDFaltasDistintas As DataTable
        Dim dtOCAlunoDisc As DataTable

        If Not MatriculaAluno.DataMatriculaHasValue Then
            Return Tuple.Create(Of Integer, TimeSpan)(-1, New TimeSpan(0, 0, 0))
        End If

        If DataFim.Date < MatriculaAluno.DataMatricula.Date Then 'data fim fica antes da data matricula. não tem aulas nem faltas nesse intervalo de datas
            Return Tuple.Create(Of Integer, TimeSpan)(-1, New TimeSpan(0, 0, 0))
        End If

        If DataInicio.Date < MatriculaAluno.DataMatricula.Date Then 'data inicio fica antes da data matricula.  DataInicio <- DataMatricula
            DataInicio = MatriculaAluno.DataMatricula.Date

            If DataInicio.Date > DataFim.Date Then 'incoerencia de dados
                Return Tuple.Create(Of Integer, TimeSpan)(-1, New TimeSpan(0, 0, 0))
            End If
        End If

        ' Summaries stop the day before the situation change, while the absence query below still
        ' runs to DataFim. Example: a situation change on day 10 with DataFim on day 31 limits
        ' summaries to day 9.
        If DataSituacao > DataFim Then
            DataFimSumarios = DataFim
        Else
            DataFimSumarios = DataSituacao.AddDays(-1).Date 'data Sumario A/B/T/D (ou seja data mudanca para Transferido, Anulado, Desistente...)
        End If

        'verifica se tem segundas matriculas e situações que não 
        SQL = DB.Select(
            MatrizCurricular.Columns.Fk_Disciplina,
            LinhaMatricula.Columns.Fk_SituacaoMatricula,
            MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName).From(LinhaMatricula.Schema) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement
        ' Lines in situation 5 and offerings with no workload are excluded. Subject 323 is also
        ' excluded unless IncluirSumariosNormaisFCT is set.
        SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & LinhaMatricula.Columns.Fk_SituacaoMatricula & " <> 5) "
        If Not IncluirSumariosNormaisFCT Then
            SQL += "AND (" & MatrizCurricular.Columns.Fk_Disciplina & " <> 323) "
        End If
        SQL += " AND (" & OfertaCurricular.CargaHorariaColumn.QualifiedName & " > 0) "
        SQL += "GROUP BY " & MatrizCurricular.Columns.Fk_Disciplina & "," & LinhaMatricula.Columns.Fk_SituacaoMatricula & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & " "
        ' The loops keep only the first row per subject, so this order makes the lowest situation
        ' code win when a subject appears under several situations.
        SQL += "ORDER BY " & LinhaMatricula.Columns.Fk_SituacaoMatricula & " "
        DT = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter("IDMatricula", IDMatricula))

        'Em caso de Anulado verifica se é de uma Oferta Corrente anterior para obter as Disciplinas desse Ano Anterior
        SQL = DB.Select(
            MatrizCurricular.Columns.Fk_Disciplina,
            MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName).From(LinhaMatricula.Schema) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).BuildSqlStatement
        ' Takes the student's situation 5 lines from every turma with the same NumeroOfertaCurso
        ' up to and including IDTurma. It is used only to skip subjects in the loops below.
        SQL += "WHERE (" & Matricula.Columns.Fk_Aluno & " = " & MatriculaAluno.Fk_Aluno & ") AND (" & LinhaMatricula.Columns.Fk_SituacaoMatricula & " = 5) "
        SQL += "AND (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = " & TurmaAluno.NumeroOfertaCurso & ") AND (" & Turma.Pk_TurmaColumn.QualifiedName & " <= @IDTurma)  "
        SQL += " AND (" & OfertaCurricular.CargaHorariaColumn.QualifiedName & " > 0) "
        SQL += "GROUP BY " & MatrizCurricular.Columns.Fk_Disciplina & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & " "

        dtSituacoesBDFaltasDistintas = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter("IDTurma", IDTurma))
        GalmelioMais.Core.Extensions.Data.DataTables.UnNullify(dtSituacoesBDFaltasDistintas)
        Dim LSituacoesDistintas As List(Of Integer) = New List(Of Integer)
        Dim LIDsDisciplinasDistintas As List(Of Integer) = New List(Of Integer)

        Dim iFkDisciplina As Integer
        Dim iFkGrupoOpcao As Integer
        'cria lista para identificar situações distintas
        If (IDDisciplinaParaConsulta = 0) Then 'disciplina generica (tem todas as disciplinas)
            For Each Linha As DataRow In DT.Rows
                iFkDisciplina = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_Disciplina", 0)
                iFkGrupoOpcao = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_GrupoOpcaoDisciplinar", 0)

                'Se é segunda matrícula não adiciona os Transferidos (ou Anuladops de Ano Anterior)
                If {0, 21, 24}.Contains(iFkGrupoOpcao) AndAlso dtSituacoesBDFaltasDistintas.Select("FK_Disciplina = " & iFkDisciplina & " AND Fk_GrupoOpcaoDisciplinar = " & iFkGrupoOpcao & "").Length > 0 Then
                    Continue For
                End If

                ' LIDsDisciplinasDistintas and LSituacoesDistintas are parallel lists that are
                ' always filled together. Index i in the main loop pairs a subject with its
                ' situation, so both must be added or skipped as one.
                If Not LIDsDisciplinasDistintas.Contains(iFkDisciplina) Then
                    LIDsDisciplinasDistintas.Add(iFkDisciplina)
                    LSituacoesDistintas.Add(GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_SituacaoMatricula", 0))
                End If
            Next
        Else
            For Each Linha As DataRow In DT.Rows
                iFkDisciplina = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_Disciplina", 0)
                iFkGrupoOpcao = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_GrupoOpcaoDisciplinar", 0)

                'Se é segunda matrícula não adiciona os Transferidos (ou Anuladops de Ano Anterior)
                If {0, 21, 24}.Contains(iFkGrupoOpcao) AndAlso dtSituacoesBDFaltasDistintas.Select("FK_Disciplina = " & iFkDisciplina & " AND Fk_GrupoOpcaoDisciplinar = " & iFkGrupoOpcao & "").Length > 0 Then
                    Continue For
                End If

                If iFkDisciplina <> IDDisciplinaParaConsulta Then
                    Continue For 'não é a disciplina para consultar
                End If
                If Not LIDsDisciplinasDistintas.Contains(iFkDisciplina) Then
                    LIDsDisciplinasDistintas.Add(iFkDisciplina)
                    LSituacoesDistintas.Add(GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(Linha, "Fk_SituacaoMatricula", 0))
                End If
            Next
        End If


        'Calcula os tempos faltas original
        SQL = DB.Select(
            LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
            TempoTipoFaltum.Columns.HoraInicio,
            TempoTipoFaltum.Columns.HoraTermo,
            MatrizCurricular.Fk_DisciplinaColumn.QualifiedName).From(LinhaMatriculaFaltum.Schema) _
            .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
            .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).BuildSqlStatement
        ' Only absence types 1, 3 and 4 count, dated from DataInicio to DataFim inclusive.
        SQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 3, 4)) AND (" & MatrizCurricular.Columns.Fk_Disciplina & " IN " & UtilService.BuildIN(LIDsDisciplinasDistintas, "") & ") AND " & UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicio.Date, DataFim.Date) & " "
        ' Grouping collapses identical rows produced by the joins, so each row counted later
        ' stands for one missed period.
        SQL += "GROUP BY " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta & ", " & TempoTipoFaltum.Columns.Tempo & ", " & TempoTipoFaltum.Columns.HoraInicio & ", " & TempoTipoFaltum.Columns.HoraTermo & ", " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " "
        dtOCAlunoDisc = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter("IDMatricula", IDMatricula))

        'Calcula Pauta
        SQL = DB.Select().From(ProfessorSumario.Schema).BuildSqlStatement() _
        & "Where(" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) " _
        & "AND (" & ProfessorSumario.Columns.Fk_Disciplina & " IN " & UtilService.BuildIN(LIDsDisciplinasDistintas, "") & ") " _
        & " AND ((" & ProfessorSumario.Columns.Fk_OfertaTurno & " = 0) " _
        & "OR (" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN (" _
        & "SELECT " & LinhaMatricula.Columns.Fk_OfertaTurno & " " _
        & "FROM " & Tables.LinhaMatricula & " " _
        & "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = " & IDMatricula & ") AND (" & LinhaMatricula.Columns.Fk_SituacaoMatricula & " IN (1, 2, 3, 4, 6, 7, " & FKSituacaoAB & ")) " _
        & "GROUP BY " & LinhaMatricula.Columns.Fk_OfertaTurno & "" _
        & "))) "
        ' Summaries are those of the turma for the selected subjects. Each is either for the whole
        ' class (Fk_OfertaTurno 0) or for a turno where the student has a line in one of the
        ' listed situations or FKSituacaoAB. They are dated from DataInicio to DataFimSumarios.
        SQL += "AND " & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFimSumarios.Date) & " "
        Dim dtPautas As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter("IDTurma", IDTurma))

        For i = 0 To LIDsDisciplinasDistintas.Count - 1
            'CALCULE AQUI OS TEMPOS RELATIVAMENTE À DISCIPLINA'
            'os Tempos Maximos são a diferença entre a Pauta final e o tempo de módulos NF!
            DT = New DataTable()
            DSSumariosDisciplina = New DataSet()
            ' Table 0 of DSSumariosDisciplina holds only this subject's summaries, and GetTemposEHorasModuloNF
            ' reads that table alone.
            DSSumariosDisciplina.Tables.Add(New DataView(dtPautas, "FK_Disciplina = " & LIDsDisciplinasDistintas(i) & "", "", DataViewRowState.CurrentRows).ToTable())  'todos os dias de Pauta

            ' The flags set below are never reset between subjects. One subject in situation 1
            ' anywhere in the list sends the final branch down the situation 1 path for the whole
            ' result.
            If (LSituacoesDistintas(i) = 1) Then
                'MATRICULADO'
                TemAusenciasNoSumarios_Original = True
                For Each Linha In dtOCAlunoDisc.Select("FK_Disciplina = " & LIDsDisciplinasDistintas(i) & "")
                    TotalTemposOriginal += 1
                    ' Missing start or end times default to "00:00".
                    TotHorasOriginal += UtilService.CalculaDiferencaEntreHoras(GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, TempoTipoFaltum.Columns.HoraInicio, "00:00"), GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                Next
            Else
                'OUTRA SITUACAO'
                If DataInicio <= DataFimSumarios Then 'faz calculo de tempos

                    ' For a subject not in situation 1, absences are counted only when the summary
                    ' window is not empty.
                    TemAusenciasNoSumarios_Guiao = True
                    For Each Linha In dtOCAlunoDisc.Select("FK_disciplina = " & LIDsDisciplinasDistintas(i) & "")
                        TotalTemposGuiao += 1
                        TotHorasGuiao += UtilService.CalculaDiferencaEntreHoras(GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, TempoTipoFaltum.Columns.HoraInicio, "00:00"), GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                    Next

                    ' This compares full Date values, time of day included.
                    If DataInicio = DataSituacao Then 'Ok
                        If TemAusenciasNoSumarios_Original = False Then 'Só tem aulas milhagem e tem assinalado na data do mudança de situação N'
                            TemAusenciasNoSumarios_Maximo = True
                        End If
                    End If
                Else
                    'não faz contagem porque não tiveram aulas Normais!'
                    'e se das Aulas Milhagem não teve faltas'
                    'entao nao teve faltas Maximas
                    If TemAusenciasNoSumarios_Original = False And TemAusenciasNoSumarios_Guiao = False Then
                        TemAusenciasNoSumarios_Maximo = True
                    Else
                        TemAusenciasNoSumarios_Maximo = False
                    End If
                End If
            End If


            'eu já posso ter tempos máximo no mesmo dia de mudança de situação 
            'um aluno não pode ser Matriculado 1x''

            'TEMPOS PAUTA FINAL'
            If IDDisciplinaParaConsulta = 0 Then
                If LSituacoesDistintas(i) = 1 Then 'Minhas aulas'

                    'constroi view ProfessorSumario para disciplina e aluno
                    For Each Linha In dtPautas.Select("FK_Disciplina = " & LIDsDisciplinasDistintas(i) & "")
                        TotalTempos += 1
                        TotHoras += UtilService.CalculaDiferencaEntreHoras(GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, ProfessorSumario.Columns.HoraInicio, "00:00"), GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, ProfessorSumario.Columns.HoraFim, "00:00"))
                    Next

                    ' Periods and hours of NF modules after their start date are taken off the
                    ' summary totals.
                    Dim TModNF = GetTemposEHorasModuloNF(IDMatricula, DSSumariosDisciplina, LAlunosModulos_EF_NF)
                    TotalTempos -= TModNF.Item1
                    TotHoras -= TModNF.Item2

                Else 'Não tem aulas para disciplina'

                    'não faz contagem porque não tiveram aulas!'
                    If DataInicio <= DataFimSumarios Then

                        'constroi view ProfessorSumario para disciplina e aluno
                        For Each Linha In dtPautas.Select("FK_Disciplina = " & LIDsDisciplinasDistintas(i) & "")
                            TotalTempos += 1
                            TotHoras += UtilService.CalculaDiferencaEntreHoras(GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, ProfessorSumario.Columns.HoraInicio, "00:00"), GalmelioMais.Core.Extensions.Data.DataRows.Try(Linha, ProfessorSumario.Columns.HoraFim, "00:00"))
                        Next

                        Dim TModNF = GetTemposEHorasModuloNF(IDMatricula, DSSumariosDisciplina, LAlunosModulos_EF_NF)
                        TotalTempos -= TModNF.Item1
                        TotHoras -= TModNF.Item2
                    End If
                End If
            End If
        Next

        If TemAusenciasNoSumarios_Original Then  'Situações Matriculado
            If IDDisciplinaParaConsulta = 0 Then 'disciplina genérica

                ' For the generic subject the result is summary periods minus absences, not the
                ' absences themselves. Example: 120 summary periods, 6 of them in NF modules, and
                ' 10 absences give 120 - 6 - 10 = 104.
                TotalTemposTurma = TotalTempos - (TotalTemposOriginal + TotalTemposGuiao)
                MaxTempoTurma = TotHoras - (TotHorasOriginal + TotHorasGuiao)

            Else

                ' For a single subject only absences are returned. TotalTempos stays 0 here
                ' because summary totals are added only when IDDisciplinaParaConsulta is 0.
                TotalTemposTurma = TotalTemposOriginal + TotalTemposGuiao
                MaxTempoTurma = TotHorasOriginal + TotHorasGuiao

            End If

        Else

            If TemAusenciasNoSumarios_Maximo = True Then 'Situação /= Matriculado

                ' Hours stay zero in this case.
                TotalTemposTurma = -1

            Else

                If IDDisciplinaParaConsulta = 0 Then 'disciplina genérica

                    TotalTemposTurma = TotalTempos - TotalTemposGuiao
                    MaxTempoTurma = TotHoras - TotHorasGuiao

                Else

                    TotalTemposTurma = TotalTemposGuiao
                    MaxTempoTurma = TotHorasGuiao

                End If

            End If

        End If

        Return Tuple.Create(Of Integer, TimeSpan)(TotalTemposTurma, MaxTempoTurma)

    End Function

    ''' <summary>
    ''' compara Totais Tempos MODULOS FQ com os Números de tempos que o módulo sumariou FQ
    ''' DSSumariosDisciplina tem que pelo menos, ter uma tabela e o primeiro elemento do datatable que deve ser os tempos de Pauta!
    ''' </summary>
    ''' <param name="DSSumariosDisciplina">Linhas dos sumários (totais Aula ou Aula Milhagem) desse módulo
    ''' coerência que tem que ter ajustinhos na alteração / delete / insert... quando é FQ estatisticas
    '''  ----- > demora a responder ao utilizador (Count modulos * Pauta para Aluno / disciplina)
    ''' </param>
    Public Function GetTemposModuloNF(IDMatricula As Integer, DSSumariosDisciplina As DataSet, LAlunosModulos_EF_NF As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))) As Integer
        ' Gives the same count as GetTemposEHorasModuloNF, without the hours.
        Return GetTemposEHorasModuloNF(IDMatricula, DSSumariosDisciplina, LAlunosModulos_EF_NF).Item1
    End Function

    ''' <summary>
    ''' Counts summaries in DSSumariosDisciplina.Tables(0) that belong to one of the student's NF modules and fall
    ''' strictly after that module's date (Item3). A summary on the module date is not counted, and
    ''' one on the next day is. Returns 0 periods and zero hours when the dictionary is Nothing,
    ''' lacks IDMatricula, or DSSumariosDisciplina has no table.
    ''' </summary>
    Public Function GetTemposEHorasModuloNF(IDMatricula As Integer, DSSumariosDisciplina As DataSet, LAlunosModulos_EF_NF As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))) As Tuple(Of Integer, TimeSpan) 'total tempos - horas
        Dim TotalTempos As Integer = 0
        Dim TotalHoras As TimeSpan = New TimeSpan(0, 0, 0)

        If (LAlunosModulos_EF_NF IsNot Nothing) AndAlso LAlunosModulos_EF_NF.ContainsKey(IDMatricula) Then
            If (DSSumariosDisciplina IsNot Nothing) Then
                If (DSSumariosDisciplina.Tables.Count > 0) Then
                    For Each LinhaSumario As DataRow In DSSumariosDisciplina.Tables(0).Rows
                        Dim fkDistribuiçãoModulo = GalmelioMais.Core.Extensions.Data.DataRows.Try(LinhaSumario, "Fk_DistribuicaoModulo", 0)
                        ' A missing DataSumario becomes 1900-01-01, so such a row is counted only
                        ' if the module date is earlier still.
                        Dim dataSumario = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Date)(LinhaSumario, "DataSumario", New Date(1900, 1, 1)).Date

                        'Caso o sumário esteja associado a um módulo da EF-NF
                        If LAlunosModulos_EF_NF(IDMatricula).Exists(Function(x) x.Item1 = fkDistribuiçãoModulo) Then
                            'Caso o sumário seja na data de início do módulo ou anterior, não é contabilizado
                            If LAlunosModulos_EF_NF(IDMatricula).FirstOrDefault(Function(x) x.Item1 = fkDistribuiçãoModulo).Item3 < dataSumario Then
                                TotalTempos += 1
                                TotalHoras += UtilService.CalculaDiferencaEntreHoras(GalmelioMais.Core.Extensions.Data.DataRows.Try(LinhaSumario, ProfessorSumario.Columns.HoraInicio, "00:00"), GalmelioMais.Core.Extensions.Data.DataRows.Try(LinhaSumario, ProfessorSumario.Columns.HoraFim, "00:00"))
                            End If
                        End If
                    Next
                End If
            End If
        End If

        Return Tuple.Create(Of Integer, TimeSpan)(TotalTempos, TotalHoras)
    End Function

    ''' <summary>
    ''' faz check se data Sumario pertence ao intervalo do modulo [data Sumario >= data Inicio Modulo]
    ''' </summary>
    ''' <param name="PKMatricula">Pk Matricula</param>
    ''' <param name="FKDistribuicaoModulo">Fk Distribuição Modulo</param>
    ''' <param name="DataSumario">Data Sumario Modulo</param>
    Public Function checkDataSumarioValidaNFModulo(PKMatricula As Integer, FKDistribuicaoModulo As Integer, DataSumario As Date, LAlunosModulos_EF_NF As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))) As Boolean
        ' LAlunosModulos_EF_NF must not be Nothing here, unlike in GetTemposEHorasModuloNF.
        ' Returns False only when the summary date is after the module date. An unknown matricula
        ' or module, or a summary on or before that date, gives True.
        If LAlunosModulos_EF_NF.ContainsKey(PKMatricula) Then
            If LAlunosModulos_EF_NF(PKMatricula).Exists(Function(x) x.Item1 = FKDistribuicaoModulo) Then
                Dim DataInicioModulo = LAlunosModulos_EF_NF(PKMatricula).FirstOrDefault(Function(x) x.Item1 = FKDistribuicaoModulo).Item3
                ' Item3 is compared as stored against only the date part of DataSumario.
                If DataInicioModulo < DataSumario.Date Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

#End Region

End Class
End Namespace
