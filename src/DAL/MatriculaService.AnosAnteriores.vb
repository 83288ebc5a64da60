' Looks up and repairs enrolment data for classes, enrolment lines and curricular offers, through
' SubSonic queries and, in one routine, parameterised raw SQL. The largest routine takes students
' placed in a class and, for each earlier school year of the same course offer, registers them in
' that year's class when they have no enrolment line there or belong to a different grouping. The
' smaller methods each run one query and reduce it to an ID, a list of IDs, a per-enrolment
' dictionary or a string, using fixed fallbacks such as 0, 1 or "" when nothing is found. One
' private routine adds missing module lines to enrolment lines of a shift. Another picks which
' enrolments recorded in the recovery log may be deleted.
Imports System.Data.SqlClient

Imports SubSonic
Imports SubSonic.Core
Imports SubSonic.SqlQuery


Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports DALEntities = BriteRix.DAL

Namespace DAL

    Partial Public Class MatriculaService

        ''' <summary>
        ''' Each tuple holds a student ID (Item1) and the enrolment grouping code to compare against
        ''' (Item2). The students are registered in the previous-year classes only where needed, and
        ''' Utilizador is passed through to the save call.
        ''' </summary>
        Public Sub VerificaAlunoMatriculadoAnosAnterioresDaTurma(ByVal ListaIDAlunos As List(Of Tuple(Of Integer, String)), ByVal IDTurma As Integer, ByVal Utilizador As String)
            ' Years of earlier classes to check, filled from the target class's year below. When
            ' the target is 10º ano, the list stays empty and the method returns at once.
            Dim ListaAnos As New List(Of Integer)
            Dim Turma As New Turma(IDTurma)
            Select Case Turma.Fk_Ano
                Case Ano._10ºAno
                    'Não se verificam os anos anteriores para o 4º ciclo
                    Return
                ' An 11º ano class checks only 10º ano.
                Case Ano._11ºAno
                    ListaAnos.Add(Ano._10ºAno)
                ' Any year other than 10º or 11º checks both 10º and 11º ano. For example, a 12º
                ' ano class gives the list {10º, 11º} and runs the outer loop twice.
                Case Else
                    ListaAnos.Add(Ano._10ºAno)
                    ListaAnos.Add(Ano._11ºAno)
            End Select

            'Percorre a lista dos anos e verifica a existência do aluno
            For i = 0 To ListaAnos.Count - 1
                ' A value of 0 means that no earlier class was found, and that year is then
                ' skipped.
                Dim IDTurmaAnoAnterior As Integer = 0

                'Vê se existe uma Turma com a mesma Oferta Currricular, mas para o ano anterior
                Dim iDs As DataSet = SubSonic.DB.Select(Turma.Columns.Pk_Turma).From(DALEntities.Turma.Schema).Where(DALEntities.Turma.Columns.NumeroOfertaCurso).IsEqualTo(Turma.NumeroOfertaCurso).And(DALEntities.Turma.Columns.Fk_Ano).IsEqualTo(ListaAnos(i)).ExecuteDataSet()
                If iDs.Tables(0).Rows.Count <> 0 Then
                    IDTurmaAnoAnterior = iDs.Tables(0).Rows(0)(0)
                End If

                ' The per-class lookups below are done once for each earlier class and are shared
                ' by every student in the inner loop.
                If IDTurmaAnoAnterior <> 0 Then
                    'Verifica se o aluno está inscrito em alguma das Linhas Matrícula da Turma do Ano anterior
                    Dim IDSituacaoMatriculaTransferido As Integer = DaIDSituacaoMatricula(BriteRix.SituacaoMatricula.Transferido, "X")
                    ' NumeroModulos and ListaIDModuloFormacaoTurma come from the earlier class,
                    ' not the target class. The list is later read at indexes 0 to 29, so it must
                    ' hold at least 30 entries or an ArgumentOutOfRangeException is thrown.
                    Dim NumeroModulos As Integer = DaNumeroTotalDisciplinasTurma(IDTurmaAnoAnterior)
                    Dim ListaIDModuloFormacaoTurma As List(Of String) = DaListaValoresOfertaCurricular(IDTurmaAnoAnterior)

                    For w = 0 To ListaIDAlunos.Count - 1
                        ' Gets every enrolment line the student has in any curricular offer of the
                        ' earlier class, with the enrolment's grouping code. The inner join on
                        ' SituacaoMatricula drops lines whose situation has no matching row.
                        Dim Alunos As DataSet = SubSonic.DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, Matricula.AgrupadorDeMatriculaColumn.QualifiedName).From(DALEntities.LinhaMatricula.Schema).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurmaAnoAnterior).And(Matricula.Columns.Fk_Aluno).IsEqualTo(ListaIDAlunos(w).Item1).ExecuteDataSet()
                        Dim AgrupadorMatricula As String = ListaIDAlunos.Item(w).Item2
                        ' Agrupar decides whether the student is registered. It starts true only
                        ' when the student has no line in the earlier class.
                        Dim Agrupar As Boolean = (Alunos.Tables(0).Rows.Count = 0)

                        'Só se fizer sentido - existir Agrupador - verifica se pertence ao mesmo Agrupador
                        If Not Agrupar AndAlso AgrupadorMatricula <> "" Then
                            ' The student has lines there, and a grouping code was given.
                            ' Registration happens unless one of those lines carries the same
                            ' code. For example, lines with codes "A" and "B" and an input of "C"
                            ' lead to registration, while an input of "B" does not. With an empty
                            ' input code, existing lines always block registration.
                            Agrupar = True
                            For Each Row As DataRow In Alunos.Tables(0).Rows
                                ' Row.Try is read by column name, so the select above must keep
                                ' returning a column named AgrupadorDeMatricula.
                                If Row.Try("AgrupadorDeMatricula") = AgrupadorMatricula Then
                                    Agrupar = False
                                End If
                            Next

                        End If

                        ' Builds one synthetic pauta row and passes it through the same path as a
                        ' real pauta save.
                        If Agrupar Then
                            Dim Aluno As New IdentAluno(ListaIDAlunos(w).Item1)
                            Dim Dados As New List(Of DTOPautadaTurma)

                            ' Uses the process number as both the process and the class order
                            ' number, leaves the short name empty and the age 0, and fills each
                            ' T/S slot with 1 and the Transferido situation ID. Each offer value
                            ' from the earlier class gets "#0" appended.
                            Dados.Add(New DTOPautadaTurma(Aluno.NumeroProcesso, Aluno.NumeroProcesso, Aluno.Nome, "", 0, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido,
                                           1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido,
                                           1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido,
                                           1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido,
                                           1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido, 1, IDSituacaoMatriculaTransferido,
                                           ListaIDModuloFormacaoTurma(0) + "#0", ListaIDModuloFormacaoTurma(1) + "#0", ListaIDModuloFormacaoTurma(2) + "#0", ListaIDModuloFormacaoTurma(3) + "#0", ListaIDModuloFormacaoTurma(4) + "#0", ListaIDModuloFormacaoTurma(5) + "#0", ListaIDModuloFormacaoTurma(6) + "#0", ListaIDModuloFormacaoTurma(7) + "#0", ListaIDModuloFormacaoTurma(8) + "#0", ListaIDModuloFormacaoTurma(9) + "#0",
                                           ListaIDModuloFormacaoTurma(10) + "#0", ListaIDModuloFormacaoTurma(11) + "#0", ListaIDModuloFormacaoTurma(12) + "#0", ListaIDModuloFormacaoTurma(13) + "#0", ListaIDModuloFormacaoTurma(14) + "#0", ListaIDModuloFormacaoTurma(15) + "#0", ListaIDModuloFormacaoTurma(16) + "#0", ListaIDModuloFormacaoTurma(17) + "#0", ListaIDModuloFormacaoTurma(18) + "#0", ListaIDModuloFormacaoTurma(19) + "#0",
                                           ListaIDModuloFormacaoTurma(20) + "#0", ListaIDModuloFormacaoTurma(21) + "#0", ListaIDModuloFormacaoTurma(22) + "#0", ListaIDModuloFormacaoTurma(23) + "#0", ListaIDModuloFormacaoTurma(24) + "#0", ListaIDModuloFormacaoTurma(25) + "#0", ListaIDModuloFormacaoTurma(26) + "#0", ListaIDModuloFormacaoTurma(27) + "#0", ListaIDModuloFormacaoTurma(28) + "#0", ListaIDModuloFormacaoTurma(29) + "#0"))

                            Dim dt As New DataTable
                            ' The table comes from InicializaPautaTurmaDisciplinas, and its
                            ' columns must line up by position with the array built below.
                            dt = InicializaPautaTurmaDisciplinas()

                            For Each Aluno_LinhaInscrito In Dados
                                ' DataRow.Add with an object array assigns values by column
                                ' position, so this order must match the table's column order
                                ' exactly. A mismatch puts values in the wrong columns or fails on
                                ' type conversion.
                                Dim rows As Object() = New Object() _
                                            {Aluno_LinhaInscrito.Processo, Aluno_LinhaInscrito.NumeroOrdemTurma,
                                             Aluno_LinhaInscrito.Nome, Aluno_LinhaInscrito.NomeAbreviado,
                                             Aluno_LinhaInscrito.Idade,
                                             Aluno_LinhaInscrito.T1, Aluno_LinhaInscrito.S1,
                                             Aluno_LinhaInscrito.T2, Aluno_LinhaInscrito.S2,
                                             Aluno_LinhaInscrito.T3, Aluno_LinhaInscrito.S3,
                                             Aluno_LinhaInscrito.T4, Aluno_LinhaInscrito.S4,
                                             Aluno_LinhaInscrito.T5, Aluno_LinhaInscrito.S5,
                                             Aluno_LinhaInscrito.T6, Aluno_LinhaInscrito.S6,
                                             Aluno_LinhaInscrito.T7, Aluno_LinhaInscrito.S7,
                                             Aluno_LinhaInscrito.T8, Aluno_LinhaInscrito.S8,
                                             Aluno_LinhaInscrito.T9, Aluno_LinhaInscrito.S9,
                                             Aluno_LinhaInscrito.T10, Aluno_LinhaInscrito.S10,
                                             Aluno_LinhaInscrito.T11, Aluno_LinhaInscrito.S11,
                                             Aluno_LinhaInscrito.T12, Aluno_LinhaInscrito.S12,
                                             Aluno_LinhaInscrito.T13, Aluno_LinhaInscrito.S13,
                                             Aluno_LinhaInscrito.T14, Aluno_LinhaInscrito.S14,
                                             Aluno_LinhaInscrito.T15, Aluno_LinhaInscrito.S15,
                                             Aluno_LinhaInscrito.T16, Aluno_LinhaInscrito.S16,
                                             Aluno_LinhaInscrito.T17, Aluno_LinhaInscrito.S17,
                                             Aluno_LinhaInscrito.T18, Aluno_LinhaInscrito.S18,
                                             Aluno_LinhaInscrito.T19, Aluno_LinhaInscrito.S19,
                                             Aluno_LinhaInscrito.T20, Aluno_LinhaInscrito.S20,
                                             Aluno_LinhaInscrito._T21, Aluno_LinhaInscrito._S21,
                                             Aluno_LinhaInscrito._T22, Aluno_LinhaInscrito._S22,
                                             Aluno_LinhaInscrito._T23, Aluno_LinhaInscrito._S23,
                                             Aluno_LinhaInscrito._T24, Aluno_LinhaInscrito._S24,
                                             Aluno_LinhaInscrito._T25, Aluno_LinhaInscrito._S25,
                                             Aluno_LinhaInscrito._T26, Aluno_LinhaInscrito._S26,
                                             Aluno_LinhaInscrito._T27, Aluno_LinhaInscrito._S27,
                                             Aluno_LinhaInscrito._T28, Aluno_LinhaInscrito._S28,
                                             Aluno_LinhaInscrito._T29, Aluno_LinhaInscrito._S29,
                                             Aluno_LinhaInscrito._T30, Aluno_LinhaInscrito._S30,
                                             Aluno_LinhaInscrito.OCLM1, Aluno_LinhaInscrito.OCLM2,
                                             Aluno_LinhaInscrito.OCLM3, Aluno_LinhaInscrito.OCLM4,
                                             Aluno_LinhaInscrito.OCLM5, Aluno_LinhaInscrito.OCLM6,
                                             Aluno_LinhaInscrito.OCLM7, Aluno_LinhaInscrito.OCLM8,
                                             Aluno_LinhaInscrito.OCLM9, Aluno_LinhaInscrito.OCLM10,
                                             Aluno_LinhaInscrito.OCLM11, Aluno_LinhaInscrito.OCLM12,
                                             Aluno_LinhaInscrito.OCLM13, Aluno_LinhaInscrito.OCLM14,
                                             Aluno_LinhaInscrito.OCLM15, Aluno_LinhaInscrito.OCLM16,
                                             Aluno_LinhaInscrito.OCLM17, Aluno_LinhaInscrito.OCLM18,
                                             Aluno_LinhaInscrito.OCLM19, Aluno_LinhaInscrito.OCLM20,
                                             Aluno_LinhaInscrito._OCLM21, Aluno_LinhaInscrito._OCLM22,
                                             Aluno_LinhaInscrito._OCLM23, Aluno_LinhaInscrito._OCLM24,
                                             Aluno_LinhaInscrito._OCLM25, Aluno_LinhaInscrito._OCLM26,
                                             Aluno_LinhaInscrito._OCLM27, Aluno_LinhaInscrito._OCLM28,
                                             Aluno_LinhaInscrito._OCLM29, Aluno_LinhaInscrito._OCLM30
                                         }
                                dt.Rows.Add(rows)
                                ' AcceptChanges marks the new row as Unchanged before it is read
                                ' back for saving.
                                dt.AcceptChanges()
                            Next

                            ' Dados holds a single DTO, so this table has one row and the save is
                            ' called once per registered student.
                            Dim ds_PautaTrimestral As New DataSet
                            ds_PautaTrimestral.Tables.Add(dt)
                            For Each linha As DataRow In ds_PautaTrimestral.Tables(0).Rows
                                ' Saves into the earlier class, not the target class. It passes
                                ' the earlier class's module count and the student's grouping code
                                ' so that the new enrolment can be grouped with the input one.
                                GravaMatriculaAlunoNaTurma(linha, IDTurmaAnoAnterior, 0, NumeroModulos, False, Utilizador, True, AgrupadorMatricula)
                            Next
                        End If
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' Follows enrolment line → shift → curricular offer → curricular distribution → curricular
        ''' matrix to read the training component. It returns 0 when the line is not found or the
        ''' column is null, and uses the first row if more than one comes back.
        ''' </summary>
        Public Function DaIDComponenteFormacaoPelaLinhaMatricula(ByVal IDLinhaMatricula As Integer) As Integer
            Dim ds As New DataSet
            ds = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao).From(DALEntities.OfertaCurricular.Schema).InnerJoin(DALEntities.OfertaTurno.Fk_OfertaCurricularColumn, DALEntities.OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, DALEntities.OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(DALEntities.MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, DALEntities.OfertaTurno.Pk_OfertaTurnoColumn).Where(LinhaMatricula.Columns.Pk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).ExecuteDataSet

            If ds.Tables(0).Rows.Count = 0 Then
                Return 0
            ElseIf ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
                Return 0
            Else
                Return ds.Tables(0).Rows(0).Item(0)
            End If
        End Function


        ''' <summary>
        ''' Same lookup as DaIDComponenteFormacaoPelaLinhaMatricula, but it starts from a shift ID,
        ''' so no enrolment line is needed. It returns 0 on no row or a null value.
        ''' </summary>
        Public Function DaIDComponenteFormacaoPelaOfertaTurno(ByVal IDOfertaTurno As Integer) As Integer
            Dim ds As New DataSet
            ds = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao).From(DALEntities.OfertaCurricular.Schema).InnerJoin(DALEntities.OfertaTurno.Fk_OfertaCurricularColumn, DALEntities.OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, DALEntities.OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(DALEntities.MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(DALEntities.OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno).ExecuteDataSet

            If ds.Tables(0).Rows.Count = 0 Then
                Return 0
            ElseIf ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
                Return 0
            Else
                Return ds.Tables(0).Rows(0).Item(0)
            End If
        End Function

        ''' <summary>
        ''' Returns the lowest of the situation IDs 2 and 3 found on the enrolment's lines whose
        ''' curricular offer has CargaHoraria above 0, or 1 when there is none. For example, lines
        ''' with situations {3, 2, 5} give 2, lines with {5} give 1, and lines whose offers all have
        ''' CargaHoraria 0 give 1.
        ''' </summary>
        Public Function VerificaAlunoAM_TR(ByVal IDMatricula As Integer) As Integer
            Dim queryResult As New DataSet
            Dim Lista As New List(Of Integer)
            Lista.Add(2)
            Lista.Add(3)

            ' The ascending sort is what makes the first row the lowest matching situation.
            queryResult = DB.Select(LinhaMatricula.Columns.Fk_SituacaoMatricula).From(DALEntities.LinhaMatricula.Schema).InnerJoin(DALEntities.OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).InnerJoin(DALEntities.OfertaCurricular.Pk_OfertaCurricularColumn, DALEntities.OfertaTurno.Fk_OfertaCurricularColumn).Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).And(LinhaMatricula.Columns.Fk_SituacaoMatricula).In(Lista).And(OfertaCurricular.Columns.CargaHoraria).IsGreaterThan(0).OrderAsc(LinhaMatricula.Columns.Fk_SituacaoMatricula).ExecuteDataSet
            If queryResult.Tables(0).Rows.Count = 0 Then
                Return 1
            ElseIf queryResult.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
                Return 1
            Else
                Return queryResult.Tables(0).Rows(0).Item(0)
            End If

        End Function

        ''' <summary>
        ''' Maps each enrolment ID to one representative situation ID from its enrolment lines,
        ''' ignoring lines with a null situation.
        ''' </summary>
        Public Function GetSituacaoMatriculaAlunos(ByVal ListaIDMatricula As List(Of Integer)) As Dictionary(Of Integer, Integer)
            Dim toRet As New Dictionary(Of Integer, Integer)

            ' An empty input gives an empty dictionary without querying, since an IN with no
            ' values could not be built.
            If ListaIDMatricula.Count = 0 Then
                Return toRet
            End If

            ' A single query fetches the distinct (enrolment, situation) pairs for all requested
            ' IDs. These are then filtered in memory per enrolment.
            Dim ds As DataSet = SubSonic.DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula, LinhaMatricula.Columns.Fk_SituacaoMatricula).From(DALEntities.LinhaMatricula.Schema).Where(LinhaMatricula.Columns.Fk_Matricula).In(ListaIDMatricula).And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotNull.OrderAsc(LinhaMatricula.Columns.Fk_SituacaoMatricula).ExecuteDataSet()

            For index As Integer = 0 To ListaIDMatricula.Count - 1
                Dim IDMatricula = ListaIDMatricula(index)

                ' Repeated IDs in the input are resolved once. This also keeps Dictionary.Add from
                ' throwing on a duplicate key.
                If toRet.ContainsKey(IDMatricula) Then
                    Continue For
                End If

                ' The filter text is built from an Integer, so the DataTable expression always
                ' compares numbers.
                Dim rows As DataRow() = ds.Tables(0).Select("FK_Matricula = " & IDMatricula & "", "FK_SituacaoMatricula ASC")

                ' Resolves the result in this order. No lines gives 1. A single situation gives
                ' that situation. Any line with situation 1 gives 1. Otherwise the lowest
                ' situation is used. For example, {4} gives 4, {1, 4} gives 1, and {3, 5} gives 3.
                Select Case True
                    Case rows Is Nothing OrElse rows.Count = 0
                        toRet.Add(IDMatricula, 1)

                    Case rows.Count = 1
                        toRet.Add(IDMatricula, rows(0).Try("Fk_SituacaoMatricula", 0))

                    Case ds.Tables(0).Select("FK_Matricula = " & IDMatricula & " AND Fk_SituacaoMatricula = 1").Count > 0
                        toRet.Add(IDMatricula, 1)

                    ' The rows are sorted ascending, so rows(0) holds the lowest remaining
                    ' situation. Try falls back to 0 if the value cannot be read.
                    Case Else
                        toRet.Add(IDMatricula, rows(0).Try("Fk_SituacaoMatricula", 0))
                End Select
            Next

            Return toRet
        End Function

        ''' <summary>
        ''' Lists the distinct enrolments with lines in the given class's shifts whose
        ''' DataInicioContrato is null, leaving out IDMatricula itself.
        ''' </summary>
        Public Function DaListaIDMatriculasSemDataContrato(ByVal IDTurma As Integer, ByVal IDMatricula As Integer) As List(Of Integer)
            Dim retList As New List(Of Integer)
            Dim ds As DataSet
            ' Groups by class and enrolment so that each enrolment comes back once per class. With
            ' a single class filter, that makes the rows already distinct.
            ds = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(DALEntities.Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy)).From(DALEntities.Turma.Schema).InnerJoin(DALEntities.OfertaCurricular.Fk_TurmaColumn, DALEntities.Turma.Pk_TurmaColumn).InnerJoin(DALEntities.OfertaTurno.Fk_OfertaCurricularColumn, DALEntities.OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, DALEntities.OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(DALEntities.Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).Where(DALEntities.Matricula.Columns.Pk_Matricula).IsNotEqualTo(IDMatricula).And(DALEntities.Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).And(DALEntities.Matricula.Columns.DataInicioContrato).IsNull.ExecuteDataSet()

            For Each row As DataRow In ds.Tables(0).Rows
                ' The Contains check keeps the list free of duplicates even if the query shape
                ' changes. It costs a linear scan per row.
                If Not retList.Contains(CInt(row("IDMatricula"))) Then
                    retList.Add(CInt(row("IDMatricula")))
                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' For every enrolment line in the shift that has no module line yet for this curricular
        ''' offer, creates one module line per module distribution of the offer, each with a zero
        ''' grade.
        ''' </summary>
        Private Sub AuxilioDiscSemAlgunsModulosLinhaMatriculaModulo(ByVal IDOfertaCurricular As Integer, ByVal IDOfertaTurno As Integer, ByVal UtilizadorLOG As String)
            Dim strSQL As String = ""
            Dim IDDisciplinas As New List(Of Integer)

            ' The first query collects the module distribution IDs of the offer. The extra shift
            ' condition means the list is empty unless IDOfertaTurno belongs to
            ' IDOfertaCurricular.
            strSQL = "SELECT " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " "
            strSQL &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            strSQL &= " " & Tables.DistribuicaoModulo & " ON "
            strSQL &= Tables.OfertaTurno & "." & OfertaTurno.Columns.Fk_OfertaCurricular & " = "
            strSQL &= Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " INNER JOIN "
            strSQL &= Tables.ModuloCurricular & " ON "
            strSQL &= Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_ModuloCurricular & " = "
            strSQL &= Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Pk_ModuloCurricular & " "
            strSQL &= "WHERE (" & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = @IDOfertaCurricular) AND (" & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = @IDOfertaTurno) "

            ' Queries run through SQL.Q with named parameters on the connection string of the
            ' SubSonicProvider.
            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDOfertaCurricular", IDOfertaCurricular), SQL.Parameter("IDOfertaTurno", IDOfertaTurno))

            For Each row As DataRow In dt.Rows
                IDDisciplinas.Add(row("PK_DistribuicaoModulo"))
            Next


            ' The second query collects the enrolment lines of the shift. GROUP BY on the primary
            ' key yields each line once.
            strSQL = "SELECT " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula & " "
            strSQL &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            strSQL &= Tables.LinhaMatricula & " ON "
            strSQL &= Tables.OfertaTurno & "." & OfertaTurno.Columns.Pk_OfertaTurno & " = "
            strSQL &= Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Fk_OfertaTurno & " "
            strSQL &= "WHERE(" & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = @IDOfertaTurno) "
            strSQL &= "GROUP BY " & Tables.LinhaMatricula & "." & LinhaMatricula.Columns.Pk_LinhaMatricula

            Dim dtLM As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDOfertaTurno", IDOfertaTurno))

            For Each rowLM As DataRow In dtLM.Rows
                ' The line ID is placed straight into the SQL text after CInt, so only numeric
                ' text reaches the query. The other values still go through parameters.
                If Not (rowLM("PK_LinhaMatricula") Is DBNull.Value) Then
                    strSQL = "SELECT " & Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo & " "
                    strSQL &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
                    strSQL &= Tables.DistribuicaoModulo & " ON "
                    strSQL &= Tables.LinhaMatriculaModulo & "." & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = "
                    strSQL &= Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " INNER JOIN "
                    strSQL &= Tables.OfertaTurno & " ON "
                    strSQL &= Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Fk_OfertaCurricular & " = "
                    strSQL &= Tables.OfertaTurno & "." & OfertaTurno.Columns.Fk_OfertaCurricular & " "
                    strSQL &= "WHERE (" & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & CInt(rowLM("PK_LinhaMatricula")) & ") AND (" & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = @IDOfertaCurricular) "
                    strSQL &= " AND (" & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = @IDOfertaTurno)"

                    Dim dtLMM As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDOfertaCurricular", IDOfertaCurricular), SQL.Parameter("IDOfertaTurno", IDOfertaTurno))

                    ' Module lines are added only when the enrolment line has none for this offer.
                    ' A line that already has some, but not all, gets nothing added here.
                    If dtLMM.Rows.Count = 0 Then
                        For i As Integer = 0 To IDDisciplinas.Count - 1
                            ' The ID 0 asks for a new row. Each row is saved on its own with
                            ' UtilizadorLOG as the user, not inside a shared transaction.
                            Dim NovaLMM As New LinhaMatriculaModulo(0)
                            NovaLMM.Fk_LinhaMatricula = rowLM("PK_LinhaMatricula")
                            NovaLMM.Fk_DistribuicaoModulo = IDDisciplinas(i)
                            NovaLMM.Nota = 0
                            NovaLMM.DataNotaHasValue = False
                            NovaLMM.ProvaRecuperacao = False
                            NovaLMM.NotaPorEquivalencia = False
                            NovaLMM.Save(UtilizadorLOG)
                        Next

                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' Walks the recovery log for all classes of the same course offer as IDTurma and returns
        ''' each logged new enrolment that exists and passes the delete check.
        ''' </summary>
        Public Function DaListaMatriculasComRecuperacaoNotas_ParaApagar(ByVal IDMatricula As Integer, ByVal IDTurma As Integer) As List(Of Integer)
            Dim retList As New List(Of Integer)
            Dim ListaIDTurmasMesmoCurso As New List(Of Integer)

            ' TurmaT supplies the course offer number used for matching and the year that chooses
            ' which delete check applies.
            Dim TurmaT As New DALEntities.Turma(IDTurma)

            'Criar Lista com ID das Turmas do mesmo curso
            Dim ds As DataSet = SubSonic.DB.Select(DALEntities.Turma.Columns.Pk_Turma).From(DALEntities.Turma.Schema).Where(DALEntities.Turma.Columns.NumeroOfertaCurso).IsEqualTo(TurmaT.NumeroOfertaCurso).ExecuteDataSet()
            ' Every class with the same NumeroOfertaCurso is included, whatever its year.
            For Each row As DataRow In ds.Tables(0).Rows
                ListaIDTurmasMesmoCurso.Add(row("PK_Turma"))
            Next


            ' A log row matches when any of its three new-class columns is in the list. Each row
            ' then holds up to three enrolment/class pairs, which are handled the same way below.
            ds = SubSonic.DB.Select(DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Matricula1Nova, DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Matricula2Nova, DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Matricula3Nova, DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma1Nova, DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma2Nova, DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma3Nova).From(DALEntities.MatriculasRecuperadasLOG.Schema).Where(DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma1Nova).In(ListaIDTurmasMesmoCurso).Or(DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma2Nova).In(ListaIDTurmasMesmoCurso).Or(DALEntities.MatriculasRecuperadasLOG.Columns.Fk_Turma3Nova).In(ListaIDTurmasMesmoCurso).ExecuteDataSet()

            ' A value of 0 in an enrolment column means that slot is empty.
            For Each row As DataRow In ds.Tables(0).Rows
                'Primeira Matrícula Nova
                If CInt(row("Fk_Matricula1Nova")) <> 0 Then
                    ' Skipping IDs already accepted keeps the result free of duplicates across
                    ' slots and rows.
                    If Not retList.Contains((CInt(row("Fk_Matricula1Nova")))) Then
                        Dim Mat As New Matricula(CInt(row("Fk_Matricula1Nova")))
                        ' IsNew is true when no enrolment with that ID was loaded, which skips log
                        ' entries whose enrolment no longer exists.
                        If Not Mat.IsNew Then
                            Dim TurmaMat As New Turma(CInt(row("Fk_Turma1Nova")))
                            ' Enrolments in a class from an earlier year than IDTurma go through
                            ' the recovered-grades delete check. The others use the normal check.
                            ' Both checks receive that class's school year.
                            If TurmaMat.Fk_Ano < TurmaT.Fk_Ano Then
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAlunoRecupNotas(CInt(row("Fk_Matricula1Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula1Nova")))
                                End If
                            Else
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAluno(CInt(row("Fk_Matricula1Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula1Nova")))
                                End If
                            End If
                        End If
                    End If
                End If
                'Segunda Matrícula Nova
                If CInt(row("Fk_Matricula2Nova")) <> 0 Then
                    If Not retList.Contains((CInt(row("Fk_Matricula2Nova")))) Then
                        Dim Mat As New Matricula(CInt(row("Fk_Matricula2Nova")))
                        If Not Mat.IsNew Then
                            Dim TurmaMat As New Turma(CInt(row("Fk_Turma2Nova")))
                            If TurmaMat.Fk_Ano < TurmaT.Fk_Ano Then
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAlunoRecupNotas(CInt(row("Fk_Matricula2Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula2Nova")))
                                End If
                            Else
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAluno(CInt(row("Fk_Matricula2Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula2Nova")))
                                End If
                            End If

                        End If
                    End If
                End If
                'Terceira Matrícula Nova
                If CInt(row("Fk_Matricula3Nova")) <> 0 Then
                    If Not retList.Contains((CInt(row("Fk_Matricula3Nova")))) Then
                        Dim Mat As New Matricula(CInt(row("Fk_Matricula3Nova")))
                        If Not Mat.IsNew Then
                            Dim TurmaMat As New Turma(CInt(row("Fk_Turma3Nova")))
                            If TurmaMat.Fk_Ano < TurmaT.Fk_Ano Then
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAlunoRecupNotas(CInt(row("Fk_Matricula3Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula3Nova")))
                                End If
                            Else
                                'Verifica se pode Apagar a Matricula
                                If VerificaPodeApagarMatriculaAluno(CInt(row("Fk_Matricula3Nova")), TurmaMat.AnoLectivo) Then
                                    retList.Add(CInt(row("Fk_Matricula3Nova")))
                                End If
                            End If

                        End If

                    End If

                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Returns the enrolment's ASE tier, or "" when the stored value is DBNull.
        ''' </summary>
        Public Function GetEscalaoAseDoAluno(ByVal IDMatricula As Integer) As String
            Dim Matricula As New Matricula(IDMatricula)
            If Not Matricula.EscalaoAse Is DBNull.Value Then
                Return Matricula.EscalaoAse
            Else
                Return ""
            End If
        End Function

    End Class

End Namespace
