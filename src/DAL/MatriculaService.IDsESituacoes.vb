' Reads and writes enrollment data for students: it resolves enrollment and enrollment-line IDs
' from student, class, school year, subject and training component, reports enrollment-line
' situations and their dates, checks module grades, and saves transfer, contract and enrollment
' dates. Most lookups build SubSonic queries that walk the same join chain from OfertaCurricular
' through OfertaTurno or DistribuicaoModulo to LinhaMatricula and Matricula. The grade checks
' instead render that chain to SQL text, append a hand-written WHERE clause and run it through
' SQL.Q with named parameters. The methods share no state: each call runs its own query or loads
' its own record, and the save methods load a record by ID, change fields and call Save with the
' user name for the log.
Imports System.Text.RegularExpressions
Imports GalmelioDAL
Imports SubSonic
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Students
Imports BriteRix.DAL
Imports GalmelioServices

Namespace DAL
    Partial Public Class MatriculaService

        ''' <summary>
        ''' Returns the IDs of the student's enrollments that have at least one line in an offer of
        ''' any class in LIDTurma. Grouping on the enrollment key already yields one row per
        ''' enrollment, and the Distinct extension over the IDMatricula column produces the returned
        ''' list.
        ''' </summary>
        Function GetIDMatriculasAluno(ByVal IDAluno As Integer, ByVal LIDTurma As List(Of Int32)) As List(Of Integer)
            Dim dtM As DataTable = DB.Select(New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy)).From(Matricula.Schema) _
                                   .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                                   .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                                   .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                   .Where(OfertaCurricular.Columns.Fk_Turma).In(LIDTurma) _
                                   .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
                                   .ExecuteDataSet().Tables(0)
            Return dtM.Distinct("IDMatricula").ToList()
        End Function
        ''' <summary>
        ''' Finds the student's enrollment for a school year and returns its ID, or 0. The year
        ''' comes from the AnoLectivo of the classes that the enrollment's lines belong to.
        ''' </summary>
        Function DaIDMatriculaAlunoAnoLectivo(ByVal IDAluno As Integer, ByVal AnoLectivo As Integer, ByVal SoMatriculaAtiva As Boolean) As Integer
            'ALTERADA 2010.08.13
            Dim ds As DataSet
            ' Grouping on key, active flag and enrollment date gives one row per enrollment, and
            ' the descending order on DataMatricula puts the most recent enrollment of that year
            ' in row 0.
            ds = DB.Select(New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), New Aggregate(Matricula.MatriculaActivaColumn, "MatriculaAtiva", AggregateFunction.GroupBy), New Aggregate(Matricula.DataMatriculaColumn, AggregateFunction.GroupBy)).From(Matricula.Schema) _
                               .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                               .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                               .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                               .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                               .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                               .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
                               .OrderDesc(Matricula.Columns.DataMatricula) _
                               .ExecuteDataSet
            ' No enrollment for that student and year gives 0, the same value an inactive
            ' enrollment gives when SoMatriculaAtiva is set, so callers cannot tell the two cases
            ' apart.
            If ds.Tables(0).Rows.Count = 0 Then
                Return 0
            Else
                ' Only row 0 is inspected, and True is the fallback handed to TryGetValue for the
                ' active flag. With SoMatriculaAtiva set, if the newest enrollment of the year is
                ' inactive and an older one is active, the result is 0 rather than the older ID.
                Dim MatriculaActiva As Boolean = ServicoUtil.TryGetValue(Of Boolean)(ds.Tables(0).Rows(0)("MatriculaAtiva"), True)
                If SoMatriculaAtiva = True Then
                    If MatriculaActiva = True Then
                        Return CInt(ds.Tables(0).Rows(0)("IDMatricula"))
                    Else
                        Return 0
                    End If
                Else
                    Return CInt(ds.Tables(0).Rows(0)("IDMatricula"))
                End If
            End If
        End Function

        ''' <summary>
        ''' Returns the module grade rows for the classes in ListaT that count as passed: either the
        ''' grade is above the course's maximum failing grade or the module situation is 4 or 5.
        ''' Each row carries grade, module, class, grade date, module situation, subject, training
        ''' component, enrollment, line situation and student.
        ''' </summary>
        Function DaNotasModulosAlunoTurmaDisciplina(ByVal ListaT As List(Of Int32), ByVal OrdemNaturalNosModulos As Boolean, ByVal IDEscola As Integer) As DataTable
            Dim T As TurmaService = New TurmaService
            Dim SQLPL As String = ""
            ' ListaT must hold at least one class, and the threshold read for its first class is
            ' applied to every class in the list. For a threshold of 9.4, a grade of 10 is
            ' returned, while a grade of 9 is returned only when its module situation is 4 or 5.
            Dim NotaMaximaNegativa As Double = CursoService.GetNotaMaximaNegativa(ListaT(0))

            ' Both branches render the join chain to SQL text without a WHERE clause, so the
            ' filter can be appended as raw text; the flag only chooses the branch and is not read
            ' anywhere else.
            If OrdemNaturalNosModulos = True Then
                SQLPL = DB.Select(LinhaMatriculaModulo.Columns.Nota, DistribuicaoModulo.Columns.Fk_ModuloCurricular, OfertaCurricular.Columns.Fk_Turma, LinhaMatriculaModulo.Columns.DataNota, LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, LinhaMatricula.Fk_MatriculaColumn.QualifiedName, LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName, Matricula.Fk_AlunoColumn.QualifiedName) _
                      .From(OfertaCurricular.Schema) _
                      .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                      .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                      .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                      .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                      .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                      .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                      .BuildSqlStatement()

                ' The class list is written into the text as literals by UtilService.BuildIN,
                ' while the threshold goes in as the @NotaMaximaNegativa parameter bound in the
                ' SQL.Q call below.
                SQLPL = SQLPL & " WHERE (" & OfertaCurricular.Columns.Fk_Turma & " In " & UtilService.BuildIN(ListaT, "") & ") AND ((" & LinhaMatriculaModulo.Columns.Nota & " > @NotaMaximaNegativa) OR (" & LinhaMatriculaModulo.Columns.Fk_SituacaoModulo & " IN (4, 5))) "
            Else
                SQLPL = DB.Select(LinhaMatriculaModulo.Columns.Nota, DistribuicaoModulo.Columns.Fk_ModuloCurricular, OfertaCurricular.Columns.Fk_Turma, LinhaMatriculaModulo.Columns.DataNota, LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, LinhaMatricula.Fk_MatriculaColumn.QualifiedName, LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName, Matricula.Fk_AlunoColumn.QualifiedName) _
                      .From(OfertaCurricular.Schema) _
                      .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                      .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                      .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                      .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                      .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                      .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                      .BuildSqlStatement()

                SQLPL = SQLPL & " WHERE (" & OfertaCurricular.Columns.Fk_Turma & " In " & UtilService.BuildIN(ListaT, "") & ") AND ((" & LinhaMatriculaModulo.Columns.Nota & " > @NotaMaximaNegativa) OR (" & LinhaMatriculaModulo.Columns.Fk_SituacaoModulo & " IN (4, 5))) "
            End If

            ' Runs the text on the default connection string of the provider registered as
            ' SubSonicProvider, binding the threshold by name.
            Return SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLPL, SQL.Parameter("NotaMaximaNegativa", NotaMaximaNegativa))
        End Function

        ''' <summary>
        ''' Tells whether the enrollment's student has a grade for the given module, subject and
        ''' training component dated inside the period. The search covers the three classes returned
        ''' for IDTurma, not IDTurma alone.
        ''' </summary>
        Function DaNotaModuloAlunoTurmaDisciplinaEntreDatas(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer, ByVal IDMatricula As Integer, ByVal IDModulo As Integer, ByVal IDEscola As Integer, ByVal DataInicioPeriodo As Date, ByVal DataFimPeriodo As Date) As Boolean
            'ALTERADO 2016.02
            Dim T As New DataTable
            Dim SQLPL As String
            Dim Lturmas As New List(Of Integer)
            Dim Lmat As New List(Of Integer)
            Dim TS As New TurmaService
            ' Lturmas must hold at least three class IDs, because the filter below reads indexes 0
            ' to 2 and ignores any further entries.
            Lturmas = TS.DaLista3TurmasCurso(IDTurma, IDEscola)
            ' The enrollment is loaded only to get its student. For each class, DaIDMatriculaAluno
            ' looks up that student's enrollment ID there, so Lmat lines up index by index with
            ' Lturmas.
            Dim OMat As New Matricula(IDMatricula)
            For i = 0 To Lturmas.Count - 1
                Lmat.Add(DaIDMatriculaAluno(OMat.Fk_Aluno, Lturmas(i), ""))
            Next

            ' The join chain is rendered to SQL text so that the date, subject, component, class,
            ' enrollment and module filters can be appended by hand.
            SQLPL = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo) _
                               .From(OfertaCurricular.Schema) _
                               .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                               .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                               .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                               .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                               .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                               .BuildSqlStatement()
            ' Both dates are bound with .Date below, so the range starts and ends at midnight, and
            ' BETWEEN includes both ends.
            SQLPL = SQLPL & "WHERE (" & LinhaMatriculaModulo.Columns.DataNota & " BETWEEN @DataInicioPeriodo AND @DataFimPeriodo) AND (" & MatrizCurricular.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & MatrizCurricular.Columns.Fk_ComponenteFormacao & " = @IDComponenteFormacao) "

            ' Class and enrollment IDs are concatenated as literals, three of each. Modules whose
            ' distribution has zero hours are left out.
            SQLPL = SQLPL & "AND (" & OfertaCurricular.Columns.Fk_Turma & " IN (" & Lturmas(0) & ", " & Lturmas(1) & ", " & Lturmas(2) & "))  AND (" & LinhaMatricula.Columns.Fk_Matricula & " IN (" & Lmat(0) & ", " & Lmat(1) & ", " & Lmat(2) & ")) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) AND (" & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = @IDModulo) "

            ' Grouping by the grade line key leaves one row per matching grade line.
            SQLPL = SQLPL & "GROUP BY " & LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo & " "

            T = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLPL, SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDComponenteFormacao", IDComponenteFormacao), SQL.Parameter("IDModulo", IDModulo), SQL.Parameter("DataInicioPeriodo", DataInicioPeriodo.Date), SQL.Parameter("DataFimPeriodo", DataFimPeriodo.Date))

            ' Any row with a non-null key means a matching grade exists; an empty result gives
            ' False.
            If T.Rows.Count = 0 Then
                Return False
            Else
                If T.Rows(0)(0) Is DBNull.Value Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Function
        ''' <summary>
        ''' Returns the situation date of one enrollment line as a String, made by the implicit
        ''' Date-to-String conversion and so following the current culture. It returns an empty
        ''' string when the line has no date.
        ''' </summary>
        Function DaDataSituacaoAlunoPelaLinhaMatricula(ByVal IDLinhaMatricula As Integer) As String
            'CRIADA 2010.02.02
            Dim LinhaMat As LinhaMatricula = New LinhaMatricula(IDLinhaMatricula)
            If LinhaMat.DataSituacaoHasValue = True Then Return LinhaMat.DataSituacao
            Return ""
        End Function
        ''' <summary>
        ''' Resolves the enrollment line of an enrollment for a subject and returns its ID, or 0.
        ''' The inner joins to Curso and NomeAnoEscolar also require the class to have a year and
        ''' the matrix a course; otherwise the line is not found.
        ''' </summary>
        Function DaIDLinhaMatriculaPelaMatriculaDisciplina(ByVal IDMatricula As Integer, ByVal IDDisciplina As Integer) As Integer
            Dim D As DataSet = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy), New Aggregate(Matricula.Pk_MatriculaColumn, AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy)) _
                     .From(Turma.Schema) _
                     .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                     .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                     .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                     .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                     .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                     .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                     .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                     .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                     .Where(Matricula.Columns.Pk_Matricula).IsEqualTo(IDMatricula) _
                     .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).ExecuteDataSet



            If D.Tables(0).Rows.Count = 0 Then Return 0
            ' When several lines match there is no ORDER BY, so the ID returned is whichever row
            ' the database yields first. The value is converted implicitly to Integer.
            Return D.Tables(0).Rows(0)(0)
        End Function

        ''' <summary>
        ''' Same lookup as the overload above, narrowed to one training component. This matters when
        ''' a subject appears in the matrix under more than one component.
        ''' </summary>
        Function DaIDLinhaMatriculaPelaMatriculaDisciplina(ByVal IDMatricula As Integer, ByVal IDDisciplina As Integer, ByVal IdCompFormacao As Integer) As Integer

            Dim D As DataSet = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy), New Aggregate(Matricula.Pk_MatriculaColumn, AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy)) _
                     .From(Turma.Schema) _
                     .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                     .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                     .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                     .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                     .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                     .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                     .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                     .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                     .Where(Matricula.Columns.Pk_Matricula).IsEqualTo(IDMatricula) _
                     .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                     .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IdCompFormacao).ExecuteDataSet

            If D.Tables(0).Rows.Count = 0 Then Return 0
            Return D.Tables(0).Rows(0)(0)
        End Function


        ''' <summary>
        ''' Writes the origin-school data of a transfer record. Unlike the two save methods below,
        ''' there is no IsNew check, so Save runs whether or not IDMatriculaTransferida matched a
        ''' stored row.
        ''' </summary>
        Sub GravaDadosMatriculaTransferida(ByVal IDMatriculaTransferida As Integer, ByVal FKMatricula As Integer, ByVal FKTipoEscola As Integer, ByVal CodigoEscola As String, ByVal NomeEscola As String, ByVal UtilizadorLOG As String)
            'CRIADA 2009.11.09
            Dim MatriculaTransf As MatriculaTransferida = New MatriculaTransferida(IDMatriculaTransferida)
            MatriculaTransf.Fk_Matricula = FKMatricula
            MatriculaTransf.Fk_TipologiaEscolaMISI = FKTipoEscola
            MatriculaTransf.CodigoEscola = CodigoEscola
            MatriculaTransf.NomeEscola = NomeEscola
            MatriculaTransf.Save(UtilizadorLOG)
        End Sub

        ''' <summary>
        ''' Sets or clears the contract start date of an existing enrollment. An ID that loads as
        ''' new makes the method return before anything is saved.
        ''' </summary>
        Sub GravaDadosMatriculaDataContrato(ByVal IDMatricula As Integer, ByVal DataContrato As String, ByVal UtilizadorLOG As String)
            'PARA O PEIDIDO 781
            'ALTERADA 2010.02.10
            Dim M As Matricula = New Matricula(IDMatricula)
            If M.IsNew = True Then Exit Sub
            ' A blank string, Nothing (Trim returns an empty string for it), the separator-only
            ' pattern "  -  -" or any text that IsDate rejects clears the date. Only a string that
            ' passes IsDate is converted by CDateMinha.
            If Trim(DataContrato) = "" Or DataContrato = "  -  -" Then
                M.DataInicioContratoHasValue = False
            ElseIf Not DataContrato.IsDate Then
                M.DataInicioContratoHasValue = False
            Else
                M.DataInicioContrato = UtilService.CDateMinha(DataContrato)
            End If
            M.Save(UtilizadorLOG)
        End Sub

        ''' <summary>
        ''' Sets the enrollment date of an existing enrollment. The text goes straight to
        ''' UtilService.CDateMinha, without the blank and IsDate checks used in the contract-date
        ''' method above.
        ''' </summary>
        Sub GravaDadosMatriculaDataMatricula(ByVal IDMatricula As Integer, ByVal DataMatricula As String, ByVal UtilizadorLOG As String)
            'CRIADA 2010.02.09
            Dim M As Matricula = New Matricula(IDMatricula)
            If M.IsNew = True Then Exit Sub
            M.DataMatricula = UtilService.CDateMinha(DataMatricula)
            M.Save(UtilizadorLOG)
        End Sub
        ''' <summary>
        ''' Returns the situation of the enrollment's line for a subject, or 0 when no line is found
        ''' or its situation is null. A component of 0 drops the component filter, so lines under
        ''' any component of that subject match.
        ''' </summary>
        Function DaIDSituacaoMatriculaPelaMatriculaDisciplina(ByVal IDMatricula As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer) As Integer
            Dim dstDisc As New DataSet
            If IDComponenteFormacao = 0 Then
                dstDisc = DB.Select(LinhaMatricula.Columns.Fk_SituacaoMatricula) _
                          .From(OfertaCurricular.Schema) _
                          .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                          .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                          .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                          .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                          .Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula) _
                          .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                          .ExecuteDataSet
            Else
                dstDisc = DB.Select(LinhaMatricula.Columns.Fk_SituacaoMatricula) _
                          .From(OfertaCurricular.Schema) _
                          .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                          .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                          .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                          .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                          .Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula) _
                          .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                          .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
                          .ExecuteDataSet
            End If


            ' When several lines match, no ORDER BY is applied, so the first row returned decides
            ' the result.
            If dstDisc.Tables(0).Rows.Count = 0 Then Return 0
            If dstDisc.Tables(0).Rows(0)(0) Is DBNull.Value Then Return 0


            Return CInt(dstDisc.Tables(0).Rows(0)(0))
        End Function
        ''' <summary>
        ''' Lists the enrollments of a class that have at least one line in situation 2, 3 or 6. An
        ''' enrollment that also holds lines in other situations is still included.
        ''' </summary>
        Function GetMatriculasAM_TR_MT(ByVal IDTurma As Integer) As List(Of Int32)
            Dim ds As New DataSet

            'Vai buscar as matriculas que estao AM, TR ou MT
            ds = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula) _
                          .From(OfertaCurricular.Schema) _
                          .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                          .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                          .Where(LinhaMatricula.Columns.Fk_SituacaoMatricula).In(2, 3, 6) _
                          .And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(1) _
                          .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                          .ExecuteDataSet

            ' DISTINCT in the select already removes duplicate enrollment IDs before the Distinct
            ' extension builds the list.
            Return ds.Tables(0).Distinct("Fk_Matricula").ToList()
        End Function

        ''' <summary>
        ''' Maps each enrollment in LMatriculas that has a line in situation 2, 3 or 6 to the date
        ''' part of that line's situation date. The fallback date built below is used when the
        ''' column cannot be read.
        ''' </summary>
        Function GetMatriculasAM_TR_MT(ByVal LMatriculas As List(Of Int32)) As Dictionary(Of Int32, Date)
            Dim D As New Dictionary(Of Int32, Date)
            'CRIADO 2015.06 PARA O 705_AVALIACAO SUBS MODULARES
            Dim ds As New DataSet
            ' DISTINCT applies to the pair of enrollment and date, so an enrollment with such
            ' lines on different dates comes back as several rows.
            ds = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula, LinhaMatricula.DataSituacaoColumn.QualifiedName) _
                          .From(LinhaMatricula.Schema) _
                          .Where(LinhaMatricula.Columns.Fk_SituacaoMatricula).In(2, 3, 6) _
                          .And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(1) _
                          .And(LinhaMatricula.Columns.Fk_Matricula).In(LMatriculas) _
                          .ExecuteDataSet
            For Each r As DataRow In ds.Tables(0).Rows
                Dim IDMat As Int32 = r.Try("Fk_Matricula", 0)
                ' The first row seen for an enrollment wins, and with no ORDER BY the date kept
                ' depends on the row order from the database. A row whose ID cannot be read falls
                ' back to 0 and becomes key 0.
                If D.ContainsKey(IDMat) Then Continue For
                D.Add(IDMat, r.Try(Of Date)("DataSituacao", New DateTime(1900, 1, 1)).Date)
            Next
            Return D
        End Function

        ''' <summary>
        ''' Lists the enrollments of a class with at least one situation 1 line, whatever situations
        ''' their other lines have.
        ''' </summary>
        Function GetMatriculas_X(ByVal IDTurma As Integer) As List(Of Int32)
            Dim ds As New DataSet

            'Vai buscar as matriculas que tem situacao igual a 1
            ds = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula) _
                          .From(OfertaCurricular.Schema) _
                          .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                          .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                          .Where(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsEqualTo(1) _
                          .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                          .ExecuteDataSet

            Return ds.Tables(0).Distinct("Fk_Matricula").ToList()
        End Function

        ''' <summary>
        ''' Maps enrollments of a class to the abbreviation of their situation. An enrollment is
        ''' included when it has a line in situation 2, 3 or 6 on an offer with nonzero hours and no
        ''' situation 1 line on such an offer.
        ''' </summary>
        Function GetMatriculas_AM_TR_MT(ByVal IDTurma As Integer) As Dictionary(Of Int32, String)
            Dim ListaAbreviaturasPorMatricula As New Dictionary(Of Int32, String)

            '1)Vai buscar as matriculas que estao AM, TR ou MT e 
            '   que têm uma linha de matricula em OfertaTurno com alguma carga horaria...
            Dim ds1 As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula, SituacaoMatricula.Columns.Abreviatura) _
                            .From(OfertaCurricular.Schema) _
                            .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                            .InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn) _
                            .Where(LinhaMatricula.Columns.Fk_SituacaoMatricula).In(2, 3, 6) _
                            .And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(1) _
                            .And(OfertaCurricular.Columns.CargaHoraria).IsNotEqualTo(0) _
                            .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                            .ExecuteDataSet


            ' Collects the enrollments of the same class that have a situation 1 line on an offer
            ' with nonzero hours; the loop below drops these.
            Dim ds2 As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula) _
              .From(OfertaCurricular.Schema) _
              .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
              .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
              .InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn) _
              .Where(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsEqualTo(1) _
              .And(OfertaCurricular.Columns.CargaHoraria).IsNotEqualTo(0) _
              .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
              .ExecuteDataSet

            Dim ListaIDMatriculas2 As List(Of Int32) = ds2.Tables(0).Distinct("Fk_Matricula").ToList()

            ' Example: enrollment 50, with a situation 3 line and a situation 1 line both on
            ' offers with hours, is skipped. Enrollment 51, with only a situation 2 line, is added
            ' with that situation's abbreviation.
            For Each r As DataRow In ds1.Tables(0).Rows
                Dim IDMat As Int32 = r.Try("FK_Matricula", 0)
                If ListaIDMatriculas2.Contains(IDMat) Then Continue For
                ' "X" is the fallback abbreviation when the column cannot be read.
                Dim Abr As String = r.Try("Abreviatura", "X")

                ' An enrollment with lines in two of the situations 2, 3 and 6 yields one row per
                ' abbreviation. Only the first is kept, and without ORDER BY which one that is
                ' depends on row order.
                If Not ListaAbreviaturasPorMatricula.ContainsKey(IDMat) Then
                    ListaAbreviaturasPorMatricula.Add(IDMat, Abr)
                End If
            Next

            Return ListaAbreviaturasPorMatricula

        End Function

        ''' <summary>
        ''' Returns the situation of an enrollment as text: the situation ID, then "#", then the
        ''' situation date formatted by To_ddmmyyyy_ZeroPadded when one is set. It returns "0#" when
        ''' no line exists, and "1#" for situation 4 unless MISIService confirms exclusion for
        ''' absences in all subjects.
        ''' </summary>
        Function DaDadosSituacaoAlunoPelaMatricula(ByVal IDMatricula As Integer, ByVal IgnoraNF As Boolean) As String
            'ALTERADA 2016.777
            Dim LinhaMat As LinhaMatricula = New LinhaMatricula(LinhaMatricula.Columns.Fk_Matricula, IDMatricula)
            ' With IgnoraNF, a loaded line in situation 5 is replaced by another line of the same
            ' enrollment whose situation is not 5, read on the Profissional connection. If no such
            ' line exists the result is "0#".
            If LinhaMat.Fk_SituacaoMatricula = 5 AndAlso IgnoraNF = True Then 'TENHO DE MANDAR A ULTIMA LM QUE NAO SEJA NF
                Dim SQLP As String = "SELECT " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " "
                SQLP &= "FROM " & Tables.LinhaMatricula & " "
                SQLP &= "WHERE (" & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = @IDMatricula) AND (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " <> 5)"
                Dim DUltM As DataTable = SQL.Q([Shared].BdItem.Profissional, SQLP, SQL.Parameter("IDMatricula", IDMatricula))
                If DUltM.Rows.Count = 0 Then Return "0#" ' como nao tem LM nao faz sentido nada mais
                ' The query has no ORDER BY, so the line taken is the first row returned. A key
                ' that cannot be read falls back to 0.
                LinhaMat = New LinhaMatricula(DUltM.Rows(0).Try("Pk_LinhaMatricula", 0))
            End If


            ' A line that IsNew reports as new gives "0#" as well.
            If LinhaMat.IsNew Then Return "0#"
            If LinhaMat.DataSituacaoHasValue = True Then
                ' Situation 4 is reported as such only when the MISI check passes; otherwise the
                ' caller receives "1#" with no date.
                If LinhaMat.Fk_SituacaoMatricula = 4 Then

                    Dim MS As New MISIService
                    If MS.VerificaAlunoExcluidoFaltasTodasDisciplinas(IDMatricula) Then
                        Return LinhaMat.Fk_SituacaoMatricula & "#" & LinhaMat.DataSituacao.To_ddmmyyyy_ZeroPadded()
                    Else
                        Return "1#" ' verificar situacao diferente dos MISI
                    End If

                Else
                    Return LinhaMat.Fk_SituacaoMatricula & "#" & LinhaMat.DataSituacao.To_ddmmyyyy_ZeroPadded()
                End If

            Else
                ' With no situation date the result ends at "#", for example "3#" for a situation
                ' 3 line.
                Return LinhaMat.Fk_SituacaoMatricula & "#"
            End If
        End Function
    End Class
End Namespace
