' Two functions of the partial ModuloServiceNew class read the LinhaMatriculaModulo records of one
' module and return one DTONotaPorModuloAluno per student taken from a professor's student list.
' Each function first asks TurmaService for a list of turma ids and ProfessorService for the
' professor's students. It then builds a single SQL string from SubSonic QualifiedName properties,
' runs it once through SQL.Q, and matches the resulting DataTable to each student in memory. Turma
' and student ids are written into the SQL text through UtilService.BuildIN, while the module,
' disciplina and componente ids are bound as named parameters. The two functions differ only in
' which pair of columns fills the DTO's pNotaProvisoria and pDataNotaProv arguments:
' NotaProvisoria/DataNotaProvisoria in the first and PropostaDeNota/DataPropostaDeNota in the
' second.
Imports SubSonic
Imports GalmelioDal

Imports BriteRix.LINQ.LINQDatabase
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data


Namespace DAL
    Partial Public Class ModuloServiceNew

#Region " Methods"

#Region "Notas Por Modulo"

        ''' <summary>
        ''' Returns module IDModulo values for the students that DaListaAlunosProfessor_V2 gives for
        ''' this professor, turma, disciplina and turno, across the turmas from DaLista3TurmasCurso.
        ''' IDTurma and IDEscola reach the query only through that turma list, and IdOfertaTurno
        ''' reaches it only through the professor's student list.
        ''' </summary>
        Public Function GetListaAlunosClassificacoesModulosProfessor(ByVal IDModulo As Integer, ByVal IDTurma As Integer,
                                                                     ByVal IDDisciplina As Integer, ByVal IDEscola As Integer,
                                                                     ByVal IDComponenteFormacao As Integer, ByVal IdOfertaTurno As Integer,
                                                                     ByVal IdProfessor As Integer) As List(Of DTONotaPorModuloAluno)

            Dim _tService As New TurmaService
            Dim _pService As New ProfessorService

            Dim _Retorno As New List(Of DTONotaPorModuloAluno)
            ' Every id in this list goes into the WHERE ... IN clause, so rows from any of these
            ' turmas can match, not only rows from IDTurma.
            Dim _ListaTurmas As List(Of Integer) = _tService.DaLista3TurmasCurso(IDTurma, IDEscola)


            ' The loop further down walks this list rather than the distinct ids, so a student
            ' listed twice yields two entries in the result.
            Dim _ListaProfessor As List(Of DTOAlunosDaDisciplinaDoProfessor) = _pService.DaListaAlunosProfessor_V2(IdProfessor, IDTurma, IDDisciplina, IdOfertaTurno)

            ' Distinct removes repeated student ids before they go into the SQL, so {12, 12, 30}
            ' becomes {12, 30}.
            Dim _ListaAlunosProfessor As List(Of Integer) = (From x In _ListaProfessor
                                                           Select x.FK_Aluno).Distinct.ToList

            ' Adding -1 keeps the list given to BuildIN from being empty; when the professor has
            ' no students, the IN filter then holds only -1.
            If _ListaAlunosProfessor.Count = 0 Then
                _ListaAlunosProfessor.Add(-1)
            End If

            ' IDAluno is the key that dt.Select filters on later, and the loop reads back the
            ' aliases IDLinhaMatricula, IDLinhaMatriculaModulo and IDSituacaoModulo by name; the
            ' other columns keep their own names, so renaming an alias or column means changing
            ' the matching DataRows.Try call as well.
            Dim sSQL As String = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & " AS 'IDAluno', " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " AS 'IDLinhaMatricula', "

            sSQL &= LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.ProvaRecuperacaoColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaPorEquivalenciaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " AS 'IDLinhaMatriculaModulo', " & Turma.Fk_AnoColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & " AS 'IDSituacaoModulo', " & LinhaMatriculaModulo.DataSituacaoModuloColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaProvisoriaColumn.QualifiedName & ", " &
                    LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaCriteriosColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaObsColumn.QualifiedName & " "

            ' The joins run Matricula, LinhaMatricula, LinhaMatriculaModulo, DistribuicaoModulo,
            ' then ModuloCurricular and OfertaCurricular, then Turma and, through
            ' DistribuicaoCurricular, MatrizCurricular, which carries the disciplina and
            ' componente filters; every join is INNER, so a module row missing any link is
            ' dropped.
            sSQL &= "FROM " & Tables.Matricula & " INNER JOIN "

            sSQL &= Tables.LinhaMatricula & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.LinhaMatriculaModulo & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "

            ' Turma and student ids are concatenated into the text here, while the module id is
            ' bound through @IDModulo.
            sSQL &= "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(_ListaTurmas, "") & ") AND (" & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = @IDModulo) AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(_ListaAlunosProfessor, "") & ") AND "

            ' Rows whose DistribuicaoModulo.CargaHoraria is 0 are excluded.
            sSQL &= "(" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "

            ' No column is aggregated, so every selected column must also appear here;
            ' Turma.Pk_Turma is grouped but not selected, which keeps rows from two turmas with
            ' the same Fk_Ano apart.
            sSQL &= "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.ProvaRecuperacaoColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaPorEquivalenciaColumn.QualifiedName & ", " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", "

            sSQL &= Turma.Pk_TurmaColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataSituacaoModuloColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaProvisoriaColumn.QualifiedName & ", " &
                     LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaCriteriosColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaObsColumn.QualifiedName & " "

            ' Rows come back ordered by the turma's Fk_Ano.
            sSQL &= "ORDER BY " & Turma.Fk_AnoColumn.QualifiedName & " "

            ' One query serves every student, and the parameter names must match the @IDModulo,
            ' @IDDisciplina and @IDComponenteFormacao markers in the WHERE text.
            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL,
                                        SQL.Parameter("IDModulo", IDModulo),
                                        {SQL.Parameter("IDDisciplina", IDDisciplina),
                                         SQL.Parameter("IDComponenteFormacao", IDComponenteFormacao)})

            ' Each student from the professor's list is matched in memory against dt, so the
            ' result follows the order of _ListaProfessor.
            For Each tr As DTOAlunosDaDisciplinaDoProfessor In _ListaProfessor

                ' These per-student values end up holding whatever the last matching row visited
                ' by the inner loop assigns.
                Dim achouAno As Boolean = False
                Dim pNota As Double = 0
                Dim pDataNota As String = ""
                Dim pDataNotaProv As String = ""
                Dim pProvRecuperacao As Boolean = False
                Dim pNotaEquivalencia As Boolean = False
                Dim pIDMatricula As Integer = 0
                Dim pIDLinhaMatricula As Integer = 0
                Dim pIDSituacao As Integer = 0
                Dim pDataSituacao As String = ""
                Dim pNotaProvisoria As Double = 0
                Dim pAutorizouNota As Boolean = False
                Dim pNotaCriterios As String = "0"
                Dim obser As String = ""

                Dim dv As New DataView
                ' Clone copies dt's columns but no rows, giving an empty table with the same
                ' schema to hold this student's rows.
                Dim dTableClass As DataTable = dt.Clone

                ' The filter compares the integer column IDAluno with tr.FK_Aluno, for example
                ' "IDAluno = 30".
                Dim pAlunos() As DataRow = dt.Select("IDAluno = " & tr.FK_Aluno & "")
                For Each ps As DataRow In pAlunos
                    ' ItemArray copies the values, because a DataRow that already belongs to dt
                    ' cannot be added to another table.
                    dTableClass.Rows.Add(ps.ItemArray)
                Next

                dv = dTableClass.DefaultView
                dv.Sort = "FK_Ano"

                ' dv.Table is dTableClass itself, so this loop walks its Rows collection and each
                ' pass overwrites the values; for example, student 30 with rows for Fk_Ano 1 and 2
                ' ends with the Nota of whichever of those rows is last in dTableClass.
                For Each rAnos As DataRow In dv.Table.Rows

                    ' achouAno records that the student had at least one row; only some fields are
                    ' reset here, and most of the others are assigned by the statements below.
                    achouAno = True
                    pNota = 0
                    pDataNota = ""
                    pProvRecuperacao = False
                    pIDMatricula = 0
                    pIDLinhaMatricula = 0
                    obser = ""

                    ' A NULL DataNota becomes an empty string; otherwise the date is formatted
                    ' with ToShortDateString, which follows the current culture.
                    If rAnos("DataNota") Is DBNull.Value Then
                        pDataNota = ""
                    Else
                        pDataNota = DataRows.Try(rAnos, "DataNota", New DateTime(1900, 1, 1)).ToShortDateString()
                    End If

                    ' DataNotaProvisoria gets the same NULL handling and becomes the DTO's date
                    ' argument that follows the two pNotaProvisoria arguments.
                    If rAnos("DataNotaProvisoria") Is DBNull.Value Then
                        pDataNotaProv = ""
                    Else
                        pDataNotaProv = DataRows.Try(rAnos, "DataNotaProvisoria", New DateTime(1900, 1, 1)).ToShortDateString()
                    End If

                    ' Each DataRows.Try call names a column and a fallback value of the type that
                    ' the receiving variable holds.
                    pProvRecuperacao = DataRows.Try(rAnos, "ProvaRecuperacao", False)
                    pNotaEquivalencia = DataRows.Try(rAnos, "NotaPorEquivalencia", False)

                    pIDSituacao = DataRows.Try(rAnos, "IDSituacaoModulo", 0)

                    ' Only IDSituacaoModulo 4 reads DataSituacaoModulo, and a value equal to 1 Jan
                    ' 1900 (the fallback given to Try) leaves pDataSituacao as it was, so it can
                    ' keep a value set by an earlier row.
                    If pIDSituacao = 4 Then
                        Dim dtSit As Date = DataRows.Try(rAnos, "DataSituacaoModulo", New DateTime(1900, 1, 1)).Date
                        If Not dtSit = New Date(1900, 1, 1).Date Then
                            pDataSituacao = dtSit.ToShortDateString
                        End If
                    End If

                    pNota = DataRows.Try(rAnos, "Nota", 0R)
                    ' pIDMatricula takes the IDLinhaMatricula alias and pIDLinhaMatricula takes
                    ' IDLinhaMatriculaModulo, and the DTO constructor receives them in the order
                    ' shown below.
                    pIDMatricula = DataRows.Try(rAnos, "IDLinhaMatricula", 0)
                    pIDLinhaMatricula = DataRows.Try(rAnos, "IDLinhaMatriculaModulo", 0)
                    pNotaProvisoria = DataRows.Try(rAnos, "NotaProvisoria", 0R)
                    pAutorizouNota = DataRows.Try(rAnos, "AutorizouNota", False)
                    ' NotaCriterios is read as a string with "0" as its fallback, which matches
                    ' its initial value.
                    pNotaCriterios = DataRows.Try(rAnos, "NotaCriterios", "0")
                    obser = DataRows.Try(rAnos, "NotaObs", "")
                Next

                ' A student with no row in dt never sets achouAno, so that student is left out of
                ' the result instead of being added with zeros.
                If achouAno Then
                    ' pNotaProvisoria, pNota and pAutorizouNota are each passed in two adjacent
                    ' positions, so both arguments of each pair carry the same value.
                    _Retorno.Add(New DTONotaPorModuloAluno(pIDLinhaMatricula, tr.NumOrdem, tr.FK_Aluno, pIDMatricula, pProvRecuperacao, tr.Processo, tr.NomeAluno, tr.Situacao, pNotaProvisoria, pNotaProvisoria, pDataNotaProv, pNota, pNota, pDataNota, pIDSituacao, pAutorizouNota, pAutorizouNota, pNotaCriterios, obser))
                End If

            Next

            ' The list follows the order of _ListaProfessor rather than the SQL ORDER BY, and it
            ' is empty when no listed student has a matching row.
            Return _Retorno
        End Function

#Region " Relatório "

        ''' <summary>
        ''' analítico por modulo
        ''' </summary>
        ''' <param name="IDModulo"></param>
        ''' <param name="IDTurma"></param>
        ''' <param name="IDDisciplina"></param>
        ''' <param name="IDEscola"></param>
        ''' <param name="IDComponenteFormacao"></param>
        ''' <param name="IdOfertaTurno"></param>
        ''' <param name="IdProfessor"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAlunosClassificacoesPropostasModulosProfessor(ByVal IDModulo As Integer, ByVal IDTurma As Integer,
                                                                         ByVal IDDisciplina As Integer, ByVal IDEscola As Integer,
                                                                         ByVal IDComponenteFormacao As Integer, ByVal IdOfertaTurno As Integer,
                                                                         ByVal IdProfessor As Integer) As List(Of DTONotaPorModuloAluno)

            ' The steps are the same as in GetListaAlunosClassificacoesModulosProfessor, with
            ' PropostaDeNota and DataPropostaDeNota taking the place of NotaProvisoria and
            ' DataNotaProvisoria in the SELECT, the GROUP BY and the row reads, so any change to
            ' the shared query shape has to be made in both functions.
            Dim _tService As New TurmaService
            Dim _pService As New ProfessorService

            Dim _Retorno As New List(Of DTONotaPorModuloAluno)
            Dim _ListaTurmas As List(Of Integer) = _tService.DaLista3TurmasCurso(IDTurma, IDEscola)


            Dim _ListaProfessor As List(Of DTOAlunosDaDisciplinaDoProfessor) = _pService.DaListaAlunosProfessor_V2(IdProfessor, IDTurma, IDDisciplina, IdOfertaTurno)

            Dim _ListaAlunosProfessor As List(Of Integer) = (From x In _ListaProfessor
                                                           Select x.FK_Aluno).Distinct.ToList

            ' As in the first function, -1 keeps BuildIN's list non-empty when the professor has
            ' no students.
            If _ListaAlunosProfessor.Count = 0 Then
                _ListaAlunosProfessor.Add(-1)
            End If

            Dim sSQL As String = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & " AS 'IDAluno', " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " AS 'IDLinhaMatricula', "

            sSQL &= LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.ProvaRecuperacaoColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaPorEquivalenciaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " AS 'IDLinhaMatriculaModulo', " & Turma.Fk_AnoColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & " AS 'IDSituacaoModulo', " & LinhaMatriculaModulo.DataSituacaoModuloColumn.QualifiedName & ", "

            ' PropostaDeNota and DataPropostaDeNota come back under their own column names, and
            ' the loop below reads them by those names.
            sSQL &= LinhaMatriculaModulo.PropostaDeNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataPropostaDeNotaColumn.QualifiedName & ", " &
                     LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaCriteriosColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaObsColumn.QualifiedName & " "

            sSQL &= "FROM " & Tables.Matricula & " INNER JOIN "

            sSQL &= Tables.LinhaMatricula & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.LinhaMatriculaModulo & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "

            sSQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "

            sSQL &= "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(_ListaTurmas, "") & ") AND (" & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = @IDModulo) AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(_ListaAlunosProfessor, "") & ") AND "

            sSQL &= "(" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @IDDisciplina) AND (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @IDComponenteFormacao) AND (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) "

            sSQL &= "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataNotaColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.ProvaRecuperacaoColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaPorEquivalenciaColumn.QualifiedName & ", " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", "

            sSQL &= Turma.Pk_TurmaColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataSituacaoModuloColumn.QualifiedName & ", "

            ' The GROUP BY has to list the same two proposal columns as the SELECT, because no
            ' selected column is aggregated.
            sSQL &= LinhaMatriculaModulo.PropostaDeNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.DataPropostaDeNotaColumn.QualifiedName & ", " &
                     LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ", " & LinhaMatriculaModulo.NotaCriteriosColumn.QualifiedName & ", "

            sSQL &= LinhaMatriculaModulo.NotaObsColumn.QualifiedName & " "

            sSQL &= "ORDER BY " & Turma.Fk_AnoColumn.QualifiedName & " "

            ' The query runs once, with the same three named parameters as the first function.
            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL,
                                        SQL.Parameter("IDModulo", IDModulo),
                                        {SQL.Parameter("IDDisciplina", IDDisciplina),
                                         SQL.Parameter("IDComponenteFormacao", IDComponenteFormacao)})

            For Each tr As DTOAlunosDaDisciplinaDoProfessor In _ListaProfessor

                Dim achouAno As Boolean = False
                Dim pNota As Double = 0
                Dim pDataNota As String = ""
                Dim pDataNotaProv As String = ""
                Dim pProvRecuperacao As Boolean = False
                Dim pNotaEquivalencia As Boolean = False
                Dim pIDMatricula As Integer = 0
                Dim pIDLinhaMatricula As Integer = 0
                Dim pIDSituacao As Integer = 0
                Dim pDataSituacao As String = ""
                Dim pNotaProvisoria As Double = 0
                Dim pAutorizouNota As Boolean = False
                Dim pNotaCriterios As String = "0"
                Dim obser As String = ""

                Dim dv As New DataView
                Dim dTableClass As DataTable = dt.Clone

                ' Rows are picked by the IDAluno alias, so a student id that is absent from dt
                ' gives an empty array and therefore no DTO.
                Dim pAlunos() As DataRow = dt.Select("IDAluno = " & tr.FK_Aluno & "")
                For Each ps As DataRow In pAlunos
                    dTableClass.Rows.Add(ps.ItemArray)
                Next

                dv = dTableClass.DefaultView
                dv.Sort = "FK_Ano"

                For Each rAnos As DataRow In dv.Table.Rows

                    achouAno = True
                    pNota = 0
                    pDataNota = ""
                    pProvRecuperacao = False
                    pIDMatricula = 0
                    pIDLinhaMatricula = 0
                    obser = ""

                    If rAnos("DataNota") Is DBNull.Value Then
                        pDataNota = ""
                    Else
                        pDataNota = DataRows.Try(rAnos, "DataNota", New DateTime(1900, 1, 1)).ToShortDateString()
                    End If

                    ' DataPropostaDeNota fills pDataNotaProv, and a NULL value gives an empty
                    ' string.
                    If rAnos("DataPropostaDeNota") Is DBNull.Value Then
                        pDataNotaProv = ""
                    Else
                        pDataNotaProv = DataRows.Try(rAnos, "DataPropostaDeNota", New DateTime(1900, 1, 1)).ToShortDateString()
                    End If

                    pProvRecuperacao = DataRows.Try(rAnos, "ProvaRecuperacao", False)
                    pNotaEquivalencia = DataRows.Try(rAnos, "NotaPorEquivalencia", False)

                    pIDSituacao = DataRows.Try(rAnos, "IDSituacaoModulo", 0)

                    If pIDSituacao = 4 Then
                        Dim dtSit As Date = DataRows.Try(rAnos, "DataSituacaoModulo", New DateTime(1900, 1, 1)).Date
                        If Not dtSit = New Date(1900, 1, 1).Date Then
                            pDataSituacao = dtSit.ToShortDateString
                        End If
                    End If

                    pNota = DataRows.Try(rAnos, "Nota", 0R)
                    pIDMatricula = DataRows.Try(rAnos, "IDLinhaMatricula", 0)
                    pIDLinhaMatricula = DataRows.Try(rAnos, "IDLinhaMatriculaModulo", 0)
                    ' PropostaDeNota is stored in pNotaProvisoria, so the DTO carries the proposal
                    ' in the same argument positions that the first function fills from
                    ' NotaProvisoria.
                    pNotaProvisoria = DataRows.Try(rAnos, "PropostaDeNota", 0R)
                    pAutorizouNota = DataRows.Try(rAnos, "AutorizouNota", False)
                    pNotaCriterios = DataRows.Try(rAnos, "NotaCriterios", "0")
                    obser = DataRows.Try(rAnos, "NotaObs", "")
                Next

                If achouAno Then
                    ' The constructor is called with the same argument order as in the first
                    ' function, so callers can read both results the same way.
                    _Retorno.Add(New DTONotaPorModuloAluno(pIDLinhaMatricula, tr.NumOrdem, tr.FK_Aluno, pIDMatricula, pProvRecuperacao, tr.Processo, tr.NomeAluno, tr.Situacao, pNotaProvisoria, pNotaProvisoria, pDataNotaProv, pNota, pNota, pDataNota, pIDSituacao, pAutorizouNota, pAutorizouNota, pNotaCriterios, obser))
                End If

            Next

            ' This returns an empty list when no student from the professor's list has a matching
            ' row.
            Return _Retorno
        End Function
#End Region
#End Region
#End Region

    End Class
End Namespace
