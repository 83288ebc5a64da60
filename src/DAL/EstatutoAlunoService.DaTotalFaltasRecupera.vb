' Computes, for a student's enrolments, how many absences of one type (justified or unjustified)
' were recovered through corrective measures and recovery tests, and how much class time those
' recoveries covered. It also lists the curricular matrices the student may still recover. The
' public total methods only choose the absence type and the enrolment list, then hand off to a
' shared routine. That routine sums per-row recovered counts from two tables, then looks up the
' linked absence time slots to add up hours. For justified totals, given measure or test keys can
' be skipped in both the count and the hours. The matrix listing runs two queries in order: the
' second excludes the matrices the first already put in the dictionary, so the first must finish
' before the second is built.
Imports System.Data
Imports System.Linq
Imports InovarServices
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
    Partial Public Class EstatutoAlunoService

        ''' <summary>
        ''' Counts unjustified recovered absences for one enrolment, with no matrix filter and
        ''' nothing ignored. The tuple holds the absence count and the summed recovered time.
        ''' </summary>
        Public Function DaTotalFaltasRecuperaInjustificadas(ByVal IDMatricula As Integer) As Tuple(Of Integer, TimeSpan)
            Return DaTotalFaltasRecupera_Common(TipoFaltaEnum.InJustificada, {IDMatricula}.ToList)
        End Function

        ''' <summary>
        ''' Justified variant that can span several enrolments and passes a matrix key and two lists
        ''' of measure and test keys to ignore. The work is done by
        ''' DaTotalFaltasRecupera_Common_SemJAsterisco.
        ''' </summary>
        Public Function DaTotalFaltasRecuperaJustificadas(ByVal IDMatricula As Integer, ByVal IDMatriz As Integer, ByVal IDTurma As Integer, IDAluno As Integer, ByVal SoFaltasDoAnoLectivo As Boolean, ByVal LPKSMedidaIgnoraFaltasFJAsterisco As List(Of Integer), ByVal LPKSProvasIgnoraFaltasFJAsterisco As List(Of Integer)) As Tuple(Of Integer, TimeSpan)
            Dim LListaIDsMatriculas As New List(Of Integer)
            Dim M As New MatriculaService

            'escolhe lista de matriculas
            LListaIDsMatriculas.Add(IDMatricula) 'por defeito adiciona matricula do ano letivo (caso nao sejam precisas todas)
            ' The call's result replaces the list rather than extending it, so IDMatricula is kept
            ' only if that list includes it.
            If Not SoFaltasDoAnoLectivo Then LListaIDsMatriculas = M.DaListaIDsMatriculasCursoAluno(IDAluno, IDTurma) 'todas as matriculas associadas ao curso

            Return DaTotalFaltasRecupera_Common_SemJAsterisco(TipoFaltaEnum.Justificada, LListaIDsMatriculas, IDMatriz, LPKSMedidaIgnoraFaltasFJAsterisco, LPKSProvasIgnoraFaltasFJAsterisco)
        End Function

        ''' <summary>
        ''' Justified count for a single enrolment through the shared routine, with no matrix filter
        ''' and no keys ignored.
        ''' </summary>
        Public Function DaTotalFaltasRecuperaJustificadas(ByVal IDMatricula As Integer) As Tuple(Of Integer, TimeSpan)
            Return DaTotalFaltasRecupera_Common(TipoFaltaEnum.Justificada, {IDMatricula}.ToList)
        End Function

        ''' <summary>
        ''' First sums the recovered-absence column of each matching corrective measure and recovery
        ''' test. Then it collects their keys and adds the durations of the absence time slots
        ''' linked to them in the recovery summary table. IDMatriz 0 means no matrix filter, and the
        ''' ignore lists only take effect for justified absences.
        ''' </summary>
        Private Function DaTotalFaltasRecupera_Common(ByVal tipoFalta As TipoFaltaEnum, ByVal IDsMatriculas As List(Of Integer), Optional ByVal IDMatriz As Integer = 0, Optional ByVal LPKSMedidaIgnoraFaltasFJAsterisco As List(Of Integer) = Nothing, Optional ByVal LPKSProvasIgnoraFaltasFJAsterisco As List(Of Integer) = Nothing) As Tuple(Of Integer, TimeSpan)
            Dim IDFalta As Integer
            Dim ColumnaMedidas As String : Dim ColumnaProvas As String
            Select Case tipoFalta
                Case TipoFaltaEnum.InJustificada
                    IDFalta = TipoFaltaEnum.InJustificada
                    ColumnaMedidas = EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera
                    ColumnaProvas = EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera
                Case TipoFaltaEnum.Justificada
                    IDFalta = TipoFaltaEnum.Justificada
                    ColumnaMedidas = EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera
                    ColumnaProvas = EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera
                Case Else
                    ' Any other absence type returns zero absences and an empty time span without
                    ' querying the database.
                    Return Tuple.Create(0, New TimeSpan)
            End Select

            'valores
            Dim TotalFaltasM As Integer = 0
            Dim TotalFaltasP As Integer = 0
            Dim TFaltas As TimeSpan = New TimeSpan

            'recupera faltas medidas correctivas
            Dim DS_Medidas As SubSonic.SqlQuery = DB.Select(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas, ColumnaMedidas).From(EstatutoAlunoMedidasCorrectiva.Schema).Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).In(IDsMatriculas).And(ColumnaMedidas).IsGreaterThan(0)
            ' The matrix condition is added only for a positive key. The value returned by And is
            ' not kept, so this relies on And altering DS_Medidas itself before ExecuteDataSet
            ' runs.
            If IDMatriz > 0 Then DS_Medidas.And(EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            Dim DS_Medidas_DS = DS_Medidas.ExecuteDataSet()
            ' When counting justified absences, rows whose key is in the ignore list add nothing,
            ' and every other row adds its column value. Example: rows holding 2 and 3, where the
            ' row holding 3 is ignored, give TotalFaltasM = 2.
            For Each row As DataRow In DS_Medidas_DS.Tables(0).Rows
                'verifica se linha nao faltas jasterisco (justificadas)
                If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    (Not LPKSMedidaIgnoraFaltasFJAsterisco Is Nothing) AndAlso
                 LPKSMedidaIgnoraFaltasFJAsterisco.Contains(DataRows.Try(row, EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas, 0)) Then

                ElseIf Not row(ColumnaMedidas) Is DBNull.Value Then
                    TotalFaltasM += DataRows.Try(row, ColumnaMedidas, 0)
                End If
            Next

            'recupera faltas provas recuperacao
            Dim DS_Provas As SubSonic.SqlQuery = DB.Select(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao, ColumnaProvas).From(EstatutoAlunoProvasRecuperacao.Schema).Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).In(IDsMatriculas).And(ColumnaProvas).IsGreaterThan(0)
            If IDMatriz > 0 Then DS_Provas.And(EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz)
            Dim DS_Provas_DS = DS_Provas.ExecuteDataSet()
            ' Same rule for recovery tests, using the test key column and its own ignore list.
            For Each row As DataRow In DS_Provas_DS.Tables(0).Rows
                'verifica se linha nao faltas jasterisco (justificadas)
                If tipoFalta = TipoFaltaEnum.Justificada AndAlso
                    (Not LPKSProvasIgnoraFaltasFJAsterisco Is Nothing) AndAlso
                 LPKSProvasIgnoraFaltasFJAsterisco.Contains(DataRows.Try(row, EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao, 0)) Then

                ElseIf Not row(ColumnaProvas) Is DBNull.Value Then
                    TotalFaltasP += DataRows.Try(row, ColumnaProvas, 0)
                End If
            Next


            'junta medidas e provas caso a prova seja uma medida corretiva
            Dim PKsMedidas = DataTables.Distinct(DS_Medidas_DS.Tables(0), EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas)
            Dim PKsProvas = DataTables.Distinct(DS_Provas_DS.Tables(0), EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao)

            '### obtem as horas de faltas (não contabilizas anteriormente) ###
            'retira medidas_jasterisco se necessario
            If tipoFalta = TipoFaltaEnum.Justificada Then
                ' The ignore lists used in the counts are applied again here, so ignored keys add
                ' no hours either.
                If Not LPKSMedidaIgnoraFaltasFJAsterisco Is Nothing Then PKsMedidas.RemoveAll(Function(i) LPKSMedidaIgnoraFaltasFJAsterisco.Contains(i))
                If Not LPKSProvasIgnoraFaltasFJAsterisco Is Nothing Then PKsProvas.RemoveAll(Function(p) LPKSProvasIgnoraFaltasFJAsterisco.Contains(p))
            End If

            ' Time is looked up only when at least one key remains, and the -99 placeholder keeps
            ' the other IN list from being empty. Example: measures {5} and no tests gives tests
            ' {-99}, so only slots linked to measure 5 can match.
            If PKsMedidas.Any OrElse PKsProvas.Any Then
                If Not PKsMedidas.Any Then PKsMedidas.Add(-99)
                If Not PKsProvas.Any Then PKsProvas.Add(-99)
                'verificamos na tabela de sumário, se há medidas que geraram tempo de tipofaltas
                Dim dt As DataTable = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva, EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao, TempoTipoFaltum.Columns.Fk_TipoFalta, TempoTipoFaltum.Columns.HoraInicio, TempoTipoFaltum.Columns.HoraTermo) _
                    .From(EstatutoAlunoSumarioRecupera.Schema).InnerJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn) _
                    .Where(TempoTipoFaltum.Columns.Fk_TipoFalta).IsEqualTo(IDFalta).AndExpression(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva).In(PKsMedidas) _
                    .Or(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao).In(PKsProvas).CloseExpression().ExecuteDataSet.Tables(0)
                ' Each row is an absence time slot of the requested type linked to a remaining
                ' measure or test. The OR pair sits inside AndExpression, so the type condition
                ' applies to both sides.
                For Each row As DataRow In dt.Rows
                    ' A missing start or end time falls back to "00:00". The span between each
                    ' slot's start and end is added to TFaltas.
                    TFaltas += UtilService.CalculaDiferencaEntreHoras(DataRows.Try(Of String)(row, TempoTipoFaltum.Columns.HoraInicio, "00:00"), DataRows.Try(Of String)(row, TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                Next

            End If

            'devolve faltas
            Return Tuple.Create(TotalFaltasM + TotalFaltasP, TFaltas)

        End Function

        ''' <summary> Recupera Matrizes Curriculares dos Sumários a Recuperar </summary>
        Public Function GetMatrizesCurricularesSumariosParaRecuperar(ByVal FKMatricula As Integer, ByVal FKTurma As Integer, ByVal MostraTodasDisciplinasCurso As Boolean) As Dictionary(Of Integer, String)
            'dicionario a preencher (ID,nome_matriz)
            Dim dicMatrizes As New Dictionary(Of Integer, String)
            Dim U As New UtilService

            ' The first query is generated by SubSonic without a WHERE clause, and its filter is
            ' appended as text below. The filtered columns must therefore belong to the joined
            ' tables, and the clause also limits absence types to the two in CL_TipoFalta.
            Dim SQL As String

            'tipos de falta a buscar
            Dim CL_TipoFalta As String = "(" & CInt(TipoFaltaEnum.InJustificada) & ", " & CInt(TipoFaltaEnum.Justificada) & ")"

            'encontra todas as matrizes curriculares das faltas nao recuperadas
            SQL = DB.Select("DISTINCT " & MatrizCurricular.Columns.Pk_MatrizCurricular, Disciplina.Columns.NomeExtenso) _
                .From(LinhaMatriculaFaltum.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                .BuildSqlStatement()
            ' With MostraTodasDisciplinasCurso, absences come from every enrolment of the same
            ' student in classes sharing this class's NumeroOfertaCurso. Otherwise they come only
            ' from this enrolment in this class.
            If MostraTodasDisciplinasCurso Then
                Dim T As New Turma(FKTurma)
                Dim Mat As New Matricula(FKMatricula)
                SQL &= "WHERE (" & Matricula.Columns.Fk_Aluno & " = " & Mat.Fk_Aluno & ") AND (" & Turma.Columns.NumeroOfertaCurso & " = " & T.NumeroOfertaCurso & ") AND " _
                    & "(" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & CL_TipoFalta & ")  "
            Else
                SQL &= "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = " & FKMatricula & ") AND (" & OfertaCurricular.Columns.Fk_Turma & " = " & FKTurma & ") AND " _
                    & "(" & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN " & CL_TipoFalta & ")  "
            End If
            ' Runs against the SubSonic provider's default connection string, unlike the second
            ' query, which uses EcraInovarAlunos.
            Dim DT As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL)

            'adicionar a dicionario
            For Each DR As DataRow In DT.Rows
                ' Columns are read by literal name, so these strings must match the selected
                ' column names, with 0 and "" as the fallbacks.
                Dim i As Integer = DataRows.Try(DR, "PK_MatrizCurricular", 0)
                Dim Nome As String = DataRows.Try(Of String)(DR, "NomeExtenso", "")
                ' The first name seen for a matrix key is the one stored.
                If Not dicMatrizes.ContainsKey(i) Then dicMatrizes.Add(i, Nome)
            Next

            'matriz de outras disciplinas
            Dim LIDsMatrizes As List(Of Integer) = dicMatrizes.Keys.ToList()
            ' With no absences found, -99 keeps the NOT IN list non-empty so the generated SQL
            ' stays valid.
            If LIDsMatrizes.Count = 0 Then LIDsMatrizes.Add(-99)

            ' This enrolment's DataMatricula is the date bound for the lesson summaries searched
            ' below.
            Dim M As New Matricula(FKMatricula)
            SQL = "SELECT DISTINCT " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.ProfessorSumario & " INNER JOIN "
            SQL &= Tables.Turma & " ON " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            ' DistribuicaoCurricular and OfertaCurricular are joined in nested form. The first ON
            ' pairs those two tables and the following ON attaches the pair to Turma, so the order
            ' of these fragments matters.
            SQL &= Tables.DistribuicaoCurricular & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " _
                                               & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " ON "
            SQL &= Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
            ' This extra join condition keeps only matrices whose discipline is the one the lesson
            ' summary was written for.
            SQL &= "AND " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " "
            Dim DT2 As New DataTable
            If MostraTodasDisciplinasCurso Then
                Dim T As New Turma(FKTurma)
                ' Course mode filters by the class's offer number across classes, while the other
                ' mode uses the class key. Both drop matrices found by the first query and apply
                ' the UtilService.SQLDateLess condition on the summary date against the enrolment
                ' date.
                SQL &= "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & T.NumeroOfertaCurso & ") AND (" & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " NOT IN " & UtilService.BuildIN(LIDsMatrizes, "") & ") AND " _
                    & "(" & UtilService.SQLDateLess(ProfessorSumario.DataSumarioColumn.QualifiedName, M.DataMatricula.Date) & ") "
                DT2 = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.EcraInovarAlunos, SQL)
            Else
                SQL &= "WHERE (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @FKTurma) AND (" & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " NOT IN " & UtilService.BuildIN(LIDsMatrizes, "") & ") AND " _
                & "(" & UtilService.SQLDateLess(ProfessorSumario.DataSumarioColumn.QualifiedName, M.DataMatricula.Date) & ") "
                ' In this branch the class key is passed as a parameter instead of being
                ' concatenated into the text.
                DT2 = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.EcraInovarAlunos, SQL, GalmelioMais.Core.SQL.Parameter(Of Integer)("FKTurma", FKTurma))
            End If

            'adicionar a dicionario
            For Each DR As DataRow In DT2.Rows
                Dim i As Integer = DataRows.Try(DR, "PK_MatrizCurricular", 0)
                Dim Nome As String = DataRows.Try(Of String)(DR, "NomeExtenso", "")
                ' Subjects already in dicMatrizes keep their first name. This query only adds subjects with
                ' no absences recorded, which were found from lesson summaries.
                If Not dicMatrizes.ContainsKey(i) Then dicMatrizes.Add(i, Nome)
            Next

            ' Keys are matrix ids and values are discipline full names. An empty dictionary means
            ' neither query found a matrix.
            Return dicMatrizes
        End Function
    End Class
End Namespace
