' Works out absence and attendance figures for student enrolments. The two summing functions list
' the enrolments that getPKsMatricula3Anos returns for an enrolment, then add up justified or
' unjustified recovered absences from the recovery-test and corrective-measure tables.
' GetAssiduidadeMatriculaModulos builds one attendance DTO per enrolled module of a student in a
' discipline. It hands the work to FaltasServiceNew when the class's starting year reaches
' AnoLectParaPortaria235; otherwise it combines lesson summaries, itemised absences, recovery
' measures, workload and enrolment dates. Only GetAssiduidadeMatriculaModulos reads the
' class-level ServicoMatricula field, because the two summing functions declare a local with the
' same name that hides it.
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports BriteRix.DALDTOs

Namespace DAL
Partial Public Class FaltasService

    Private ServicoMatricula As New MatriculaService

    ''' <summary>
    ''' Returns the justified absences marked as recovered, summed first from recovery tests and
    ''' then from corrective measures over the same enrolment list. For example, a recovery-test
    ''' total of 3 and a measures total of 2 give 5.
    ''' </summary>
    Public Function DaTotalFaltasAlunoCursoFJ_Recupera_e_Medidas(ByVal IDMatricula As Integer) As Integer
        Dim TotalFaltasJ As Integer = 0
        Dim SQLText As String = ""
        Dim Tabela As New DataTable
        Dim ServicoMatricula As New MatriculaService
        Dim ListaMatriculas As List(Of Integer) = ServicoMatricula.getPKsMatricula3Anos(IDMatricula)
        ' When no related enrolments come back, the given enrolment is used alone, so the IN list
        ' built below always has at least one value.
        If ListaMatriculas.Count = 0 Then
            ListaMatriculas.Add(IDMatricula)
        End If

        SQLText = "SELECT SUM(" + EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera + ") AS TotalJ  "
        SQLText &= "FROM " + Tables.EstatutoAlunoProvasRecuperacao + " "
        SQLText &= "WHERE (" + EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + " IN " + UtilService.BuildIN(ListaMatriculas, "") + ") "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            ' SUM with no GROUP BY gives one row at most. This first total is assigned rather than
            ' added, with 0 passed to Try as the fallback.
            TotalFaltasJ = row.Try("TotalJ", 0)
        Next

        SQLText = "SELECT SUM(" + EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera + ") AS TotalJ  "
        SQLText &= "FROM " + Tables.EstatutoAlunoMedidasCorrectiva + " "
        SQLText &= "WHERE (" + EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula + " IN " + UtilService.BuildIN(ListaMatriculas, "") + ")  "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            ' Adds the corrective-measures total onto the recovery-test total, again with 0 as the
            ' fallback.
            TotalFaltasJ += row.Try("TotalJ", 0)
        Next

        Return TotalFaltasJ
    End Function

    ''' <summary>
    ''' Same two-table sum as the justified version, but over FaltasInJustificadasRecupera, and it
    ''' reads the columns directly with DBNull checks.
    ''' </summary>
    Public Function DaTotalFaltasAlunoCursoFI_Recupera_e_Medidas(ByVal IDMatricula As Integer) As Integer
        Dim TotalFaltasI As Integer = 0
        Dim SQLText As String = ""
        Dim Tabela As New DataTable
        Dim ServicoMatricula As New MatriculaService
        Dim ListaMatriculas As List(Of Integer) = ServicoMatricula.getPKsMatricula3Anos(IDMatricula)
        If ListaMatriculas.Count = 0 Then
            ListaMatriculas.Add(IDMatricula)
        End If
        SQLText = "SELECT SUM(" + EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera + ") AS TotalI " 'Descontando Faltas Provas Recuperação
        SQLText &= "FROM " + Tables.EstatutoAlunoProvasRecuperacao + " "
        SQLText &= "WHERE (" + EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula + " IN " + UtilService.BuildIN(ListaMatriculas, "") + ") "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            ' SUM over no matching rows gives NULL, so the check skips it and the total stays 0
            ' instead of CInt failing.
            If row("TotalI") IsNot DBNull.Value Then
                TotalFaltasI = CInt(row("TotalI"))
            End If
        Next

        SQLText = "SELECT SUM(" + EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera + ") AS TotalI " 'Descontando Faltas Medidas Correctivas
        SQLText &= "FROM " + Tables.EstatutoAlunoMedidasCorrectiva + " "
        SQLText &= "WHERE (" + EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula + " IN " + UtilService.BuildIN(ListaMatriculas, "") + ") "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            If row("TotalI") IsNot DBNull.Value Then
                TotalFaltasI += CInt(row("TotalI"))
            End If
        Next

        Return TotalFaltasI
    End Function

    ''' <summary>
    ''' Gives one DTO for each entry of ListaModulos, in the same order. Each DTO holds the module's
    ''' absence total, its attendance percentage clamped to 0–100, and whether absences exceed
    ''' ValorMaximoFaltas percent of the module hours.
    ''' </summary>
    Public Function GetAssiduidadeMatriculaModulos(ByVal IDEscola As Integer, ByVal FKTurma As Integer, ByVal FKAluno As Integer, ByVal FKMatricula As Integer, ByVal FKDisciplina As Integer, ByVal FKOfertaCurricular As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal ListaModulos As List(Of DTOMatriculaDeAlunoEmModulo), ByVal TipoMXPortaria235 As UtilService.TipoConfigMXPortaria235, ByVal MenuEpocaRecuperacao As Boolean, ByVal FaltasPorAnoLetivo As Boolean, ByVal AnoLectParaPortaria235 As Integer, ByVal UsaHoraInicioHoraFim As Boolean) As List(Of DTOAssiduidadeMatriculaModulo)

        Dim ServicoUtil As New UtilService
        Dim ServicoCurso As New CursoService
        Dim ServicoEstatuto As New EstatutoAlunoService
        Dim ServicoModulo As New ModuloService
        Dim ServicoTurma As New TurmaService
        Dim ServicoTurmaWeb As New TurmaWebService

        ' This starting year decides the branch: at or above AnoLectParaPortaria235 the newer
        ' service may answer instead.
        Dim AnoLectivoTurmaEscolhidaNoPeriodo As Integer = ServicoTurmaWeb.GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(0, 0, FKTurma)

        If AnoLectivoTurmaEscolhidaNoPeriodo >= AnoLectParaPortaria235 Then

            Dim ServicoFaltasNovo As New FaltasServiceNew()

            ' The two handled TipoMXPortaria235 values differ only in the Boolean passed, True for
            ' per-curricular-year and False for per-course. Any other value falls through to the
            ' computation below.
            Select Case TipoMXPortaria235
                Case UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                    Return ServicoFaltasNovo.GetAssiduidadeMatriculaDisciplina(IDEscola, FKTurma, FKAluno, FKMatricula, FKDisciplina, FKOfertaCurricular, OrdemNaturalModulos, ListaModulos, True, UsaHoraInicioHoraFim)

                Case UtilService.TipoConfigMXPortaria235.FaltasPorCurso
                    Return ServicoFaltasNovo.GetAssiduidadeMatriculaDisciplina(IDEscola, FKTurma, FKAluno, FKMatricula, FKDisciplina, FKOfertaCurricular, OrdemNaturalModulos, ListaModulos, False, UsaHoraInicioHoraFim)
            End Select
        End If

        Dim Tabela As New DataTable
        Dim Resultado As New List(Of DTOAssiduidadeMatriculaModulo)
        Dim LogicaTurma As Turma = New Turma(FKTurma)

        Dim SQLText As String = ""
        Dim AnoLectivoDaTurma As New AnoLectivo(AnoLectivo.Columns.Ano, LogicaTurma.AnoLectivo)

        ' Both bounds start at today. If the two date queries find nothing, the range shrinks to
        ' this single day.
        Dim DataInicio As Date = Now.Date
        Dim DataFim As Date = Now.Date

        Dim TempoLetivoDeAulaMinutos As Double = 0
        Dim ValorMaximoFaltas As Double = 0
        If AnoLectivoDaTurma.NumMinutosTempoLetivoHasValue Then
            TempoLetivoDeAulaMinutos = AnoLectivoDaTurma.NumMinutosTempoLetivo
        End If
        ' A missing or zero lesson length falls back to 45 minutes.
        If TempoLetivoDeAulaMinutos = 0 Then
            TempoLetivoDeAulaMinutos = 45
        End If
        ' A missing percentage limit leaves 0, which switches off the absence-threshold check near
        ' the end of the loop.
        If AnoLectivoDaTurma.ValorMaximoFaltasParaNotasHasValue Then
            ValorMaximoFaltas = AnoLectivoDaTurma.ValorMaximoFaltasParaNotas
        End If

        Dim IDComponenteFormacaoDaDisciplina As Integer = ServicoCurso.DaIDComponenteFormacaoPelaOfertaCurricular(FKOfertaCurricular)
        Dim IDMatrizCurricularDaOfertaEscolhidaDoAluno As Integer = ServicoCurso.DaIDMatrizCurricularPelaOfertaCurricular(FKOfertaCurricular)

        Dim ListaTurmasIN3Anos As List(Of Integer) = ServicoTurma.DaLista3TurmasCurso(FKTurma, IDEscola)

        ' Keyed by module id. The loop reads index 0 as the total lesson time and index 1 as the
        ' hours used as the percentage denominator.
        Dim ModuloCargaHoraria As Dictionary(Of Integer, List(Of Double)) = ServicoModulo.GetCargaHorariaModuloTotal(LogicaTurma.NumeroOfertaCurso, IDMatrizCurricularDaOfertaEscolhidaDoAluno)

        ' Takes the earliest first-period start over every school year of classes sharing this
        ' NumeroOfertaCurso. HAVING drops the row when no date exists, which leaves DataInicio at
        ' today.
        SQLText = "SELECT MIN(" + AnoLectivo.Columns.P1DataInicio + ") AS Valor "
        SQLText &= "FROM " + Tables.AnoLectivo + " INNER JOIN M_Turma ON " + Tables.AnoLectivo + "." + AnoLectivo.Columns.Ano + " = " + Tables.Turma + "." + Turma.Columns.AnoLectivo + " "
        SQLText &= "WHERE (" + Turma.Columns.NumeroOfertaCurso + " = " + CStr(LogicaTurma.NumeroOfertaCurso) + ") "
        SQLText &= "HAVING (NOT (MIN(" + AnoLectivo.Columns.P1DataInicio + ") IS NULL)) "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            If row("Valor") IsNot DBNull.Value Then
                DataInicio = UtilService.CDateMinha(CStr(row("Valor")))
            End If
        Next

        ' Takes the latest third-period end date over the same classes' school years, for the
        ' upper bound of the lesson search.
        SQLText = "SELECT MAX(" + AnoLectivo.Columns.P3DataFim + ") AS Valor "
        SQLText &= "FROM " + Tables.AnoLectivo + " INNER JOIN M_Turma ON " + Tables.AnoLectivo + "." + AnoLectivo.Columns.Ano + " = " + Tables.Turma + "." + Turma.Columns.AnoLectivo + " "
        SQLText &= "WHERE (" + Turma.Columns.NumeroOfertaCurso + " = " + CStr(LogicaTurma.NumeroOfertaCurso) + ") "
        SQLText &= "HAVING (NOT (MIN(" + AnoLectivo.Columns.P3DataFim + ") IS NULL)) "

        Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.EmptyParam)
        For Each row As DataRow In Tabela.Rows
            If row("Valor") IsNot DBNull.Value Then
                DataFim = UtilService.CDateMinha(CStr(row("Valor")))
            End If
        Next

        ' An inverted range ends the method with an empty list, for example when a start date in
        ' the future is found but no end date is.
        If DataInicio > DataFim Then
            Return Resultado
        End If

        ' This IN text is used in the SQL below and again in the DataTable.Select filters in the
        ' loop, so it must parse in both.
        Dim InOfertaTurno As String = UtilService.BuildIN(ServicoMatricula.getPKsOfertaTurno3AnosAluno(FKDisciplina, FKAluno, LogicaTurma.NumeroOfertaCurso), "")

        ' Fetches lesson summaries for the discipline, the student's shift offers and the course
        ' date range. DataNumerico starts as the literal 0 and is filled in memory afterwards.
        SQLText = "SELECT " + ProfessorSumario.Columns.Pk_ProfessorSumario + ", " + ProfessorSumario.Columns.Fk_DistribuicaoModulo + ", " + ProfessorSumario.Columns.Fk_OfertaTurno + ", " + DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName + ", "
        SQLText &= ProfessorSumario.Columns.DataSumario + ", "
        SQLText &= "0 AS DataNumerico "
        SQLText &= "FROM " + Tables.ProfessorSumario + " INNER JOIN " + Tables.Turma + " ON " + ProfessorSumario.Fk_TurmaColumn.QualifiedName + " = " + Turma.Pk_TurmaColumn.QualifiedName + " "
        SQLText &= "INNER JOIN " + Tables.DistribuicaoModulo + " ON " + ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName + " = " + DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName + " "
        SQLText &= "WHERE (" + Turma.Columns.NumeroOfertaCurso + " = " + CStr(LogicaTurma.NumeroOfertaCurso) + ") AND (" + ProfessorSumario.Columns.Fk_Disciplina + " = @FKDisciplina) AND "
        SQLText &= "(" + ProfessorSumario.Columns.Fk_OfertaTurno + " IN " + InOfertaTurno + ") AND (" + UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) + ") "
        SQLText &= "GROUP BY " + ProfessorSumario.Columns.Pk_ProfessorSumario + ", " + ProfessorSumario.Columns.Fk_DistribuicaoModulo + ", " + ProfessorSumario.Columns.Fk_OfertaTurno + ", " + DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName + ", "
        SQLText &= ProfessorSumario.Columns.DataSumario + " "

        Dim TabelaSumarios As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLText, SQL.Parameter("FKDisciplina", FKDisciplina))
        ' Unlocks the column so each summary date, turned into an integer through ToSqlDate, can
        ' be stored for the numeric date comparisons in the later Select filters. A missing date
        ' becomes 1900-01-01.
        TabelaSumarios.Columns("DataNumerico").ReadOnly = False
        For Each row As DataRow In TabelaSumarios.Rows
            row("DataNumerico") = CType(row.Try(Of DateTime)("DataSumario", New DateTime(1900, 1, 1)).ToSqlDate(), Integer)
        Next
        TabelaSumarios.AcceptChanges()

        ' Itemised absences of just this enrolment over the same dates; each carries its module,
        ' absence type and absence line.
        Dim FaltasAlunoAtraso As List(Of DTOFaltasAlunoDisciplinaDiscriminado) = DaListaFaltasAlunoDisciplinaDiscriminado(IDEscola, FKTurma,
        New List(Of Integer) From {FKMatricula}, FKDisciplina, DataInicio, DataFim, False, IDComponenteFormacaoDaDisciplina, OrdemNaturalModulos, LogicaTurma.NumeroOfertaCurso, IDMatrizCurricularDaOfertaEscolhidaDoAluno, True)

        ' The -1 placeholder keeps the IN clauses below valid when ListaModulos is empty.
        Dim ListaLinhasMatric As List(Of Integer) = ListaModulos.Distinct(Function(x) x.Pk_LinhaMatriculaModulo).ToList
        If ListaLinhasMatric.Count = 0 Then
            ListaLinhasMatric.Add(-1)
        End If

        Dim DatasMatriculaInicioCurso As New Dictionary(Of Integer, Date)
        Dim DatasMatriculaInicioCursoAno As New Dictionary(Of Integer, Date)

        ' In per-year mode, start dates are keyed by module line, with a per-student date kept as
        ' a fallback. Otherwise a single course-start date per student is looked up, with a flag
        ' set when the class is in 10º ano.
        If FaltasPorAnoLetivo Then
            DatasMatriculaInicioCurso = New MatriculaServiceNew().GetLinhaMatricModuloComDataMatricula(ListaLinhasMatric)
            DatasMatriculaInicioCursoAno = New MatriculaServiceNew().GetDataMatriculaAlunos(New List(Of Integer) From {FKAluno}, FKTurma)
        Else
            DatasMatriculaInicioCurso = New MatriculaService().GetDataMatriculaInicioCurso(LogicaTurma.NumeroOfertaCurso, LogicaTurma.Fk_Ano = Ano._10ºAno)
        End If

        ' Looks up the module id, code and designation for each enrolment line through the
        ' distribution and curricular-module joins.
        Dim TabelaModulos As DataSet = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
            DistribuicaoModulo.Columns.Pk_DistribuicaoModulo,
            ModuloCurricular.Columns.Pk_ModuloCurricular,
            ModuloCurricular.CodigoColumn.QualifiedName,
            ModuloCurricular.DesignacaoColumn.QualifiedName).From(LinhaMatriculaModulo.Schema).InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                      .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                      .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).In(ListaLinhasMatric).ExecuteDataSet

        Dim MedidasRecProvasAlunosComEstaMatric As List(Of DTOMedidasCorretRecupSumariosFaltas) = ServicoEstatuto.GetFaltasSumariosRecuperou(FKMatricula, IDMatrizCurricularDaOfertaEscolhidaDoAluno, True)

        ' Grade dates per enrolment line, where one exists. The loop uses them to cap which
        ' summaries count.
        Dim DatasNotasFim As Dictionary(Of Integer, Date) = ServicoMatricula.GetLinhaMatricNotasComDataSituacaoNotX((From x In ListaModulos Select x.Pk_LinhaMatriculaModulo Distinct).ToList())

        For Each ModuloAluno In ListaModulos

            Dim NomeModulo As String = ""
            Dim FKModulo As Integer = 0
            Dim DesignacaoModulo As String = ""
            Dim FKDistribModulo As Integer = 0

            ' Only the first matching row is used. With no match, FKModulo stays 0 and the names
            ' stay empty.
            For Each row As DataRow In TabelaModulos.Tables(0).Select("Pk_LinhaMatriculaModulo = " + CStr(ModuloAluno.Pk_LinhaMatriculaModulo))
                NomeModulo = ServicoUtil.TryGetValue(Of String)(row("Codigo"), "")
                FKModulo = ServicoUtil.TryGetValue(Of Integer)(row("PK_ModuloCurricular"), 0)
                DesignacaoModulo = ServicoUtil.TryGetValue(Of String)(row("Designacao"), "")
                FKDistribModulo = ServicoUtil.TryGetValue(Of Integer)(row("PK_DistribuicaoModulo"), 0)
                Exit For
            Next

            Dim FaltasAlunoSemJustific As Integer = 0
            Dim FaltasAlunoComJustific As Integer = 0
            Dim FaltasRecup As Integer = 0

            Dim FaltasRecupRecuperou As Integer = 0
            Dim FaltasRecupComJustif As Integer = 0 'considerada Ação de recuper
            Dim FaltasRecupDisciplina As Integer = 0 'considerada Ação de recuper

            For Each falta As DTOFaltasAlunoDisciplinaDiscriminado In (From x In FaltasAlunoAtraso Where x.FK_ModuloCurricularAtraso = FKModulo)

                Dim PK_LinhaMatriculaFalta As Integer = falta.PK_LinhaMatriculaFalta
                Dim TipoFalta As Integer = falta.FK_TipoFalta
                Dim TempoLetivoFalta As Integer = CInt(falta.Tempo_Lectivo)

                ' Only these three types are counted. Absences of any other type count toward
                ' nothing.
                Select Case TipoFalta
                    Case EnumTipoFalta.Faltas
                        FaltasAlunoSemJustific += 1
                    Case EnumTipoFalta.FaltasJustificadas
                        FaltasAlunoComJustific += 1
                    Case EnumTipoFalta.FaltasRecupera
                        FaltasRecup += 1
                End Select

                If (PK_LinhaMatriculaFalta < 0) AndAlso falta.FK_TipoFalta = EnumTipoFalta.FaltasRecupera Then
                    'Se justif e recupera e não mudou de módulo continua a considerar ação de recuperação
                    FaltasRecupDisciplina += 1
                End If


                ' Each measure linked to this absence's line takes one away from the total: an
                ' unjustified absence counts as recovered, and a recovery-type absence counts as
                ' justified recovery. A duplicate match subtracts twice.
                For Each MedidaCorretRecupRecuperou As DTOMedidasCorretRecupSumariosFaltas In (From x In MedidasRecProvasAlunosComEstaMatric Where x.Fk_DisciplinaFalta = FKModulo AndAlso x.Fk_LinhaMatriculaFalta = PK_LinhaMatriculaFalta)
                    Select Case TipoFalta
                        Case EnumTipoFalta.Faltas
                            FaltasRecupRecuperou += 1
                        Case EnumTipoFalta.FaltasRecupera
                            FaltasRecupComJustif += 1
                    End Select
                Next

            Next

            For Each MedidaCorretRecupRecuperou As DTOMedidasCorretRecupSumariosFaltas In (From x In MedidasRecProvasAlunosComEstaMatric Where x.Fk_DisciplinaFalta = FKModulo AndAlso x.Fk_LinhaMatriculaFalta = 0)
                FaltasRecupComJustif += 1
            Next

            ' For example, 4 unjustified, 2 recovery and 1 justified, less 1 recovered and 1
            ' recovery-justified, gives 5.
            Dim NumFaltasTotal As Integer = FaltasAlunoSemJustific + FaltasRecup + FaltasAlunoComJustific - FaltasRecupRecuperou - FaltasRecupComJustif

            Dim PercentagemAssiduidade As Double = 0
            Dim TempoLetivoTotalEnvolvido As Double = 0
            Dim TotalHorasEnvolvidas As Integer = 0
            ' For a module with no workload entry both values stay 0, so the percentage stays 0
            ' and the threshold check below compares absences against 0.
            If ModuloCargaHoraria.ContainsKey(FKModulo) Then
                TempoLetivoTotalEnvolvido = ModuloCargaHoraria(FKModulo)(0)
                TotalHorasEnvolvidas = CInt(ModuloCargaHoraria(FKModulo)(1))
            End If

            Dim DataMatricAluno As Date = Now.Date
            ' The enrolment date sets the earliest summary counted. When no date is found it stays
            ' today, so only summaries from today onward count.
            If FaltasPorAnoLetivo Then
                If DatasMatriculaInicioCurso.ContainsKey(ModuloAluno.Pk_LinhaMatriculaModulo) Then
                    DataMatricAluno = DatasMatriculaInicioCurso(ModuloAluno.Pk_LinhaMatriculaModulo).Date
                End If
                If AnoLectivoDaTurma.P3DataInicioHasValue AndAlso DataMatricAluno > DateAdd(DateInterval.Month, 1, AnoLectivoDaTurma.P3DataInicio).Date Then
                    'ha casos em que a data de inicio do modulo do aluno esta errada, e o aluno não entrou em Sep
                    If DatasMatriculaInicioCursoAno.ContainsKey(FKAluno) Then
                        DataMatricAluno = DatasMatriculaInicioCursoAno(FKAluno)
                    End If
                End If
            Else
                If DatasMatriculaInicioCurso.ContainsKey(FKAluno) Then
                    DataMatricAluno = DatasMatriculaInicioCurso(FKAluno).Date
                End If
            End If

            Dim NumTotalSumarios As Integer = 0

            ' With a grade date the count is bounded at both ends; without one only the lower
            ' bound applies, so DataNotasFim is not used.
            Dim DataNotasFim As Date = DataFim
            Dim TeveNotasAntesDeFimDeAno As Boolean = False
            If DatasNotasFim.ContainsKey(ModuloAluno.Pk_LinhaMatriculaModulo) Then
                TeveNotasAntesDeFimDeAno = True
                DataNotasFim = DatasNotasFim(ModuloAluno.Pk_LinhaMatriculaModulo)
            End If

            If TeveNotasAntesDeFimDeAno Then
                ' Counts the lessons given in this module, in the student's shift offers, between
                ' the enrolment date and the grade date.
                NumTotalSumarios = TabelaSumarios.Select("FK_ModuloCurricular = " + CStr(FKModulo) + " AND FK_OfertaTurno IN " + InOfertaTurno + " AND DataNumerico >= " + DataMatricAluno.ToSqlDate + " AND DataNumerico <= " + DataNotasFim.ToSqlDate()).Length
            Else
                NumTotalSumarios = TabelaSumarios.Select("FK_ModuloCurricular = " + CStr(FKModulo) + " AND FK_OfertaTurno IN " + InOfertaTurno + " AND DataNumerico >= " + DataMatricAluno.ToSqlDate()).Length
            End If

            If FaltasRecupDisciplina > 0 Then
                ' Recovery absences without a matching enrolment line are added as extra lessons
                ' given.
                NumTotalSumarios += FaltasRecupDisciplina
            End If

            If TotalHorasEnvolvidas <> 0 Then
                ' For example, 30 summaries, 5 absences and 30 hours give floor(2500 / 30) = 83.
                ' The result is then kept between 0 and 100.
                PercentagemAssiduidade = Math.Floor(((NumTotalSumarios - NumFaltasTotal) * 100) / TotalHorasEnvolvidas)
                If PercentagemAssiduidade < 0 Then
                    PercentagemAssiduidade = 0
                End If
                If PercentagemAssiduidade > 100 Then
                    PercentagemAssiduidade = 100
                End If
            End If

            '##### Gestão de assiduidade no limiar de reprovas
            Dim EstaNoLimiarDeFaltas As Boolean = False
            If ValorMaximoFaltas <> 0 Then
                ' For example, 30 hours at a 10% limit gives ceiling(3.0) = 3. Four absences set
                ' the flag; exactly 3 does not, because the test is strictly greater.
                Dim LimitePercent As Double = Math.Ceiling(TotalHorasEnvolvidas * (ValorMaximoFaltas / 100))
                Dim FaltasPercent As Double = NumFaltasTotal
                If FaltasPercent > LimitePercent Then
                    EstaNoLimiarDeFaltas = True
                End If
            End If

            ' The text form is just the clamped number with "%" appended, such as "83%".
            Resultado.Add(New DTOAssiduidadeMatriculaModulo(FKAluno, ModuloAluno.Pk_LinhaMatriculaModulo, FKModulo, NomeModulo, DesignacaoModulo, TempoLetivoTotalEnvolvido, TotalHorasEnvolvidas, NumFaltasTotal, PercentagemAssiduidade, CStr(PercentagemAssiduidade) + "%", EstaNoLimiarDeFaltas))
        Next

        Return Resultado
    End Function

End Class
End Namespace
