' Data-access lookups on MatriculaService that tie enrolments, enrolment lines and module
' enrolment lines to their OfertaTurno, OfertaCurricular, Turma and SituacaoMatricula records,
' plus GravaPautaTurma, which saves a whole class sheet. Most lookups build SubSonic selects over
' joins among OfertaTurno, LinhaMatricula, Matricula, OfertaCurricular, DistribuicaoCurricular and
' MatrizCurricular, keep the last row read and fall back to 0 when nothing matches. The three
' list-returning key lookups put a sentinel (-1 or 0) first, so their result is never empty.
' GravaPautaTurma fills a table from the DTO list and saves each student's enrolment. It then
' runs, in order, the CheckRecuperaEE retries, the earlier-year and escalão checks, and the
' help-discipline pass over every OfertaTurno of the class.
Imports BriteRix.DAL
Imports BriteRix.DTO
Imports iv = BriteRix.DAL.InicializaValor.DefaultMinValuesSql
Imports SubSonic
Imports System.Web
Imports System.Transactions
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Configuration
Imports GalmelioMais.Core.Logging
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections


Namespace DAL

    Partial Public Class MatriculaService

        ''' <summary>
        ''' Returns a two-column table (ID, Situacao) pairing each SituacaoMatricula key with its
        ''' abbreviation for the abbreviations given in LSit; abbreviations with no database row
        ''' produce no row, so the result can be shorter than LSit.
        ''' </summary>
        Public Function GetListaValoresSituacaoMatricula(ByVal LSit As List(Of String)) As System.Data.DataTable
            Dim Tabela As New System.Data.DataTable
            Tabela.Columns.Add("ID", GetType(Integer))
            Tabela.Columns.Add("Situacao", GetType(String))
            ' AcceptChanges here and after each Rows.Add leaves every row in the Unchanged state
            ' rather than Added, so the table carries no pending changes for a caller that
            ' inspects them.
            Tabela.AcceptChanges()

            ' The IN filter takes the whole LSit list; a repeated abbreviation in LSit does not
            ' repeat rows, since each database row matches the filter only once.
            Dim datasetResultados As DataSet = DB.Select(SituacaoMatricula.Columns.Pk_SituacaoMatricula, SituacaoMatricula.Columns.Abreviatura) _
                                    .From(SituacaoMatricula.Schema) _
                                    .Where(SituacaoMatricula.Columns.Abreviatura).In(LSit) _
                                    .ExecuteDataSet()


            For Each linha As DataRow In datasetResultados.Tables(0).Rows
                Tabela.Rows.Add(CInt(linha.Item("Pk_SituacaoMatricula")), CStr(linha.Item("Abreviatura")))
                Tabela.AcceptChanges()
            Next
            Return Tabela
        End Function

        ''' <summary>
        ''' Returns a flat list with six string entries per matching enrolment line of the student
        ''' in one discipline, class and curricular offer: year description, class designation,
        ''' shift Numero, situation key, situation date or empty, and line key. Two matching lines
        ''' give twelve entries, so callers read it in steps of six.
        ''' </summary>
        Public Function DaDadosMatriculaDisciplina(ByVal PKAluno As Integer, ByVal IDTurma As Integer, ByVal IDOfertaCurricular As Integer, ByVal IDDisciplina As Integer, ByVal AnoCurricular123 As Boolean, ByVal AgrupMatricula As String) As List(Of String)
            Dim ListaDevolver As New List(Of String)
            Dim Row As DataRow
            Dim Dt As DataTable
            Dim DS As DataSet
            Dim VaiBuscarHistorico As Boolean = False
            Dim AnoCurricularDesc As String = ""
            Dim AnoCurricularCurtoDesc As String = ""

            ' Reads the school-year name and the class designation for the class key; if no row
            ' comes back both descriptions stay empty, and if several did the last would win.
            DS = DB.Select(Tables.NomeAnoEscolar & "." & NomeAnoEscolar.Columns.Designacao, Turma.Columns.Designacao) _
            .From(Turma.Schema) _
            .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
            .Where(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma) _
            .ExecuteDataSet()
            For Each Row In DS.Tables(0).Rows
                ' The school-year designation must be numeric text, and it is offset by 4 before
                ' being turned into a description: a designation of "6" is passed as 10, with
                ' AnoCurricular123 passed through unchanged.
                AnoCurricularDesc = UtilService.GetDescricaoAnoCurricular(CInt(Row(0)) + 4, AnoCurricular123)
                ' The short description is the class designation itself, not a year name.
                AnoCurricularCurtoDesc = CStr(Row(1))
            Next

            ' Turning Nothing into an empty string lets the ISNULL(...,'') = @AgrupMatric test
            ' below match enrolments with no grouper when the caller passes none; a non-empty
            ' value matches only enrolments carrying exactly that grouper.
            If String.IsNullOrEmpty(AgrupMatricula) Then
                AgrupMatricula = ""
            End If

            Dim strSql As String

            ' SubSonic builds only the select and joins; the WHERE clause is appended as text, so
            ' the built statement must carry no filter of its own, and all five values travel as
            ' named parameters rather than being concatenated in.
            strSql = DB.Select(OfertaTurno.Columns.Numero, LinhaMatricula.Columns.Fk_SituacaoMatricula, LinhaMatricula.Columns.DataSituacao, LinhaMatricula.Columns.Pk_LinhaMatricula) _
            .From(OfertaTurno.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .BuildSqlStatement() & _
            "WHERE (" & OfertaTurno.Columns.Fk_OfertaCurricular & " = @IDOfertaCurricular) AND (" & Matricula.Columns.Fk_Aluno & " = @PKAluno) AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & Disciplina.Columns.Pk_Disciplina & " = @IDDisciplina) " & _
            "AND (ISNULL(" & Matricula.AgrupadorDeMatriculaColumn.QualifiedName & ",'') = @AgrupMatric) "
            ' SQL.Q runs the text on the BdItem.CydaNia connection; each parameter name must match
            ' its @ placeholder in the appended WHERE clause.
            Dt = SQL.Q(BdItem.CydaNia, strSql, SQL.Parameter(Of Integer)("IDOfertaCurricular", IDOfertaCurricular), SQL.Parameter(Of Integer)("PKAluno", PKAluno), SQL.Parameter(Of Integer)("IDTurma", IDTurma), SQL.Parameter(Of Integer)("IDDisciplina", IDDisciplina), SQL.Parameter(Of String)("AgrupMatric", AgrupMatricula))
            For Each Row In Dt.Rows
                ListaDevolver.Add(AnoCurricularDesc)
                ListaDevolver.Add(AnoCurricularCurtoDesc)
                ListaDevolver.Add(Row("Numero"))
                ListaDevolver.Add(Row("Fk_SituacaoMatricula"))
                ' A null situation date becomes an empty string so every record keeps exactly six
                ' entries and the stepping stays aligned.
                If Row("DataSituacao") Is DBNull.Value Then
                    ListaDevolver.Add("")
                Else
                    ListaDevolver.Add(Row("DataSituacao"))
                End If
                ListaDevolver.Add(Row("Pk_LinhaMatricula"))
            Next
            Return ListaDevolver
        End Function

        ''' <summary>
        ''' Finds the OfertaTurno key for a curricular offer and shift number; returns 0 when none
        ''' exists, and if several rows match, the last one read is returned.
        ''' </summary>
        Public Function DaIdOfertaTurno(ByVal IDOfertaCurricular As Integer, ByVal Numero As Integer) As Integer
            Dim Ret As Integer = 0
            Dim Row As DataRow
            Dim DS As DataSet

            DS = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
            .From(OfertaTurno.Schema) _
            .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular) _
            .And(OfertaTurno.Columns.Numero).IsEqualTo(Numero) _
            .ExecuteDataSet()
            For Each Row In DS.Tables(0).Rows
                Ret = Row(OfertaTurno.Columns.Pk_OfertaTurno)
            Next

            Return Ret
        End Function

        ''' <summary>
        ''' Loads the enrolment line through its LinhaMatricula record and returns the parent
        ''' enrolment key it points to.
        ''' </summary>
        Public Function GetPKMatricula(ByVal IDLinhaMatricula As Integer) As Integer
            Dim LinMatric As LinhaMatricula = New LinhaMatricula(IDLinhaMatricula)
            Return LinMatric.Fk_Matricula
        End Function

        ''' <summary>
        ''' Returns the enrolment keys of the same student across every class sharing this class's
        ''' NumeroOfertaCurso, found through the student's enrolment lines; -1 is always the first
        ''' element and the real keys follow it.
        ''' </summary>
        Public Function getPKsMatricula3Anos(ByVal IDMatricula As Integer) As List(Of Integer)
            Dim lista As New List(Of Integer)
            lista.Add(-1)
            Dim Tservice As New TurmaService
            ' The class comes from the enrolment via TurmaService; the enrolment and that class
            ' are then loaded so their Fk_Aluno and NumeroOfertaCurso can drive the filter.
            Dim IDTurma As Integer = Tservice.DaIDTurmaPelaMatricula(IDMatricula)
            Dim mat As New Matricula(IDMatricula)
            Dim tur As New Turma(IDTurma)
            ' DISTINCT is written into the first column text because rows pair an enrolment with a
            ' class; ordering by class key lists lower class keys first.
            Dim DS As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula, Turma.Columns.Pk_Turma) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(tur.NumeroOfertaCurso) _
                    .And(Matricula.Columns.Fk_Aluno).IsEqualTo(mat.Fk_Aluno) _
                    .OrderAsc(Turma.Columns.Pk_Turma) _
                    .ExecuteDataSet()

            ' The Distinct helper collapses repeated Fk_Matricula values, since one enrolment can
            ' appear with several enrolment lines.
            lista.AddRange(Enumerable.ToList(GalmelioMais.Core.Extensions.Data.DataTables.Distinct(DS.Tables(0), "Fk_Matricula")))
            Return lista
        End Function

        ''' <summary>
        ''' Returns the OfertaTurno keys on which the student holds enrolment lines for one
        ''' discipline, across all classes with the given NumeroOfertaCurso; 0 is always the first
        ''' element, so the list is never empty.
        ''' </summary>
        Public Function getPKsOfertaTurno3AnosAluno(ByVal IDDisciplina As Integer, ByVal IDAluno As Integer, ByVal NumeroOfertaCurso As Integer) As List(Of Integer)
            Dim lista As New List(Of Integer)
            lista.Add(0)
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                      .From(OfertaTurno.Schema) _
                      .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                      .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                      .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                      .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                      .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                      .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                      .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                      .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                      .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
                      .ExecuteDataSet()

            lista.AddRange(Enumerable.ToList(GalmelioMais.Core.Extensions.Data.DataTables.Distinct(DS.Tables(0), "Pk_OfertaTurno")))
            Return lista
        End Function

        ''' <summary>
        ''' Same shape as getPKsOfertaTurno3AnosAluno but with no student filter: every OfertaTurno
        ''' of the discipline within the given training component across classes with that
        ''' NumeroOfertaCurso, led by 0.
        ''' </summary>
        Public Function getPKsOfertaTurno3AnosDisciplina(ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer, ByVal NumeroOfertaCurso As Integer) As List(Of Integer)
            Dim lista As New List(Of Integer)
            lista.Add(0)
            ' There is no LinhaMatricula join here, so shifts without any enrolment lines are
            ' included as well.
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                      .From(OfertaTurno.Schema) _
                      .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                      .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                      .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                      .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                      .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                      .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                      .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
                      .ExecuteDataSet()

            lista.AddRange(Enumerable.ToList(GalmelioMais.Core.Extensions.Data.DataTables.Distinct(DS.Tables(0), "Pk_OfertaTurno")))
            Return lista
        End Function

        ''' <summary>
        ''' Resolves a module enrolment line to its OfertaTurno by walking LinhaMatriculaModulo to
        ''' LinhaMatricula to OfertaTurno; returns 0 when no row matches, with 0 also given to
        ''' TryGetValue as fallback.
        ''' </summary>
        Public Function getPKOfertaTurno(ByVal IDLinhaMatriculaModulo As Integer) As Integer
            Dim ret As Integer = 0
            Dim U As New UtilService
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                    .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).IsEqualTo(IDLinhaMatriculaModulo) _
                    .ExecuteDataSet()
            For Each Row As DataRow In DS.Tables(0).Rows
                ret = U.TryGetValue(Of Integer)(Row(OfertaTurno.Columns.Pk_OfertaTurno), 0)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Finds the OfertaTurno of an enrolment for one curricular matrix, through the curricular
        ''' distribution of each enrolment line's offer; 0 if none matches, and the last row read
        ''' wins if several do.
        ''' </summary>
        Public Function getPKOfertaTurno(ByVal IDMatricula As Integer, ByVal IDMatriz As Integer) As Integer
            Dim ret As Integer = 0
            Dim U As New UtilService
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula) _
                    .And(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).IsEqualTo(IDMatriz) _
                    .ExecuteDataSet()
            For Each Row As DataRow In DS.Tables(0).Rows
                ret = U.TryGetValue(Of Integer)(Row(OfertaTurno.Columns.Pk_OfertaTurno), 0)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Maps each module enrolment line key in ListaIDLMatricModulo to a list headed by that
        ''' line's own OfertaTurno, followed by the OfertaTurno of the same student's other module
        ''' lines for this matrix and module in any class with this class's NumeroOfertaCurso whose
        ''' CargaHoraria is above 0.
        ''' </summary>
        Public Function getPKOfertaTurno(ByVal ListaIDLMatricModulo As List(Of Integer), ByVal IDTurma As Integer, ByVal FKMatriz As Integer, ByVal FKModulo As Integer) As Dictionary(Of Integer, List(Of Integer))
            Dim listaDevolver As New Dictionary(Of Integer, List(Of Integer))
            Dim U As New UtilService
            Dim Tur As New Turma(IDTurma)
            Dim ListaPKOftTur As List(Of Integer)
            Dim DS1, DS2 As DataSet
            Dim IDotSel, IDLMM, IDA As Integer
            ' An empty list gets a 0 so the IN and NOT IN filters always have a value; this
            ' changes the caller's list.
            If ListaIDLMatricModulo.Count = 0 Then
                ListaIDLMatricModulo.Add(0)
            End If
            ' DS1 gives, for each requested line, its own shift and its student.
            DS1 = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno, LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, Matricula.Columns.Fk_Aluno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).In(ListaIDLMatricModulo) _
                    .ExecuteDataSet()

            ' DS2 gives the candidate other lines, excluding the requested keys, together with
            ' CargaHoraria so zero-hour modules can be dropped in memory below.
            DS2 = DB.Select(LinhaMatricula.Columns.Fk_OfertaTurno, Matricula.Columns.Fk_Aluno, DistribuicaoModulo.CargaHorariaColumn.QualifiedName) _
                    .From(LinhaMatriculaModulo.Schema) _
                    .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(Tur.NumeroOfertaCurso) _
                    .And(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).IsEqualTo(FKMatriz) _
                    .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(FKModulo) _
                    .And(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).NotIn(ListaIDLMatricModulo) _
                    .ExecuteDataSet()

            For Each Row1 As DataRow In DS1.Tables(0).Rows
                IDotSel = Row1.Try(OfertaTurno.Columns.Pk_OfertaTurno, 0)
                IDLMM = Row1.Try(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, 0)
                IDA = Row1.Try("FK_Aluno", 0)
                ' The line's own shift always comes first, even when it has no other matching
                ' lines.
                ListaPKOftTur = New List(Of Integer)({IDotSel})

                For Each Row2 As DataRow In DS2.Tables(0).Select("FK_Aluno = " & IDA & " AND CargaHoraria > 0")
                    ListaPKOftTur.Add(Row2.Try("FK_OfertaTurno", 0))
                Next

                ' If a line key appears in several DS1 rows, only the list from the first row is
                ' kept.
                If Not listaDevolver.ContainsKey(IDLMM) Then
                    listaDevolver.Add(IDLMM, ListaPKOftTur)
                End If
            Next

            Return listaDevolver
        End Function

        ''' <summary>
        ''' Resolves one module enrolment line to its OfertaTurno, OfertaCurricular, Turma and
        ''' Matricula keys through a single joined query; any key not found stays 0.
        ''' </summary>
        Public Function getDadosPelaLinhaMatricModulo(ByVal IDLinhaMatriculaModulo As Integer) As List(Of Integer)
            Dim U As New UtilService
            Dim PKOfertaTurno As Integer = 0, PKOfertaCurricular As Integer = 0, PKMatricula As Integer = 0, PKTurma As Integer = 0
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno, OfertaCurricular.Columns.Pk_OfertaCurricular, OfertaCurricular.Columns.Fk_Turma, LinhaMatricula.Columns.Fk_Matricula) _
                        .From(OfertaTurno.Schema) _
                        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                        .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                        .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                        .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).IsEqualTo(IDLinhaMatriculaModulo) _
                        .ExecuteDataSet()
            For Each Row As DataRow In DS.Tables(0).Rows
                PKOfertaTurno = U.TryGetValue(Of Integer)(Row.Item(OfertaTurno.Columns.Pk_OfertaTurno), 0)
                PKOfertaCurricular = U.TryGetValue(Of Integer)(Row.Item(OfertaCurricular.Columns.Pk_OfertaCurricular), 0)
                PKTurma = U.TryGetValue(Of Integer)(Row.Item(OfertaCurricular.Columns.Fk_Turma), 0)
                PKMatricula = U.TryGetValue(Of Integer)(Row.Item(LinhaMatricula.Columns.Fk_Matricula), 0)
            Next
            ' The returned order is OfertaTurno, OfertaCurricular, Matricula, Turma, which differs
            ' from the selected column order; callers index by this position.
            Return New List(Of Integer) From {PKOfertaTurno, PKOfertaCurricular, PKMatricula, PKTurma}
        End Function

        ''' <summary>
        ''' Saves a class sheet: each DTO becomes a table row, each row is enrolled through
        ''' GravaMatriculaAlunoNaTurma, saved enrolments go through the follow-up checks, and then
        ''' the help-discipline pass runs for every shift of every discipline of the class.
        ''' </summary>
        Public Sub GravaPautaTurma(ByVal IDTurma As Integer, ByVal AnoLectivo As Integer, ByVal Lista As List(Of DTOPautadaTurma), ByVal NumeroDisciplinas As Integer, ByVal Utilizador As String, ByVal CheckExistAlunoNaTurma As Boolean, ByVal ColocaAgrupadorMatricula As Boolean)
            Dim TabelaBD As New System.Data.DataTable
            Dim ListaIDMatr As New List(Of Tuple(Of Integer, String))
            Dim PrS As New TurmaService
            Dim mss As New MatriculaServiceNew
            TabelaBD = InicializaPautaTurmaDisciplinas()

            For Each dto In Lista
                ' Values are added by position, so their order (process, class ordinal, names,
                ' age, thirty T/S pairs, then OCLM1 to OCLM30) must match the column order that
                ' InicializaPautaTurmaDisciplinas defines.
                TabelaBD.Rows.Add(dto.Processo, dto.NumeroOrdemTurma, dto.Nome, dto.NomeAbreviado, dto.Idade, dto.T1, dto.S1, dto.T2, dto.S2, dto.T3, dto.S3, dto.T4, dto.S4, dto.T5, dto.S5, dto.T6, dto.S6, dto.T7, dto.S7, dto.T8, dto.S8, dto.T9, dto.S9, dto.T10, dto.S10, _
                                  dto.T11, dto.S11, dto.T12, dto.S12, dto.T13, dto.S13, dto.T14, dto.S14, dto.T15, dto.S15, dto.T16, dto.S16, dto.T17, dto.S17, dto.T18, dto.S18, dto.T19, dto.S19, dto.T20, dto.S20, dto._T21, dto._S21, dto._T22, dto._S22, dto._T23, dto._S23, dto._T24, dto._S24, dto._T25, dto._S25, dto._T26, dto._S26, dto._T27, dto._S27, dto._T28, dto._S28, dto._T29, dto._S29, dto._T30, dto._S30, _
                                  dto.OCLM1, dto.OCLM2, dto.OCLM3, dto.OCLM4, dto.OCLM5, dto.OCLM6, dto.OCLM7, dto.OCLM8, dto.OCLM9, dto.OCLM10, dto.OCLM11, dto.OCLM12, dto.OCLM13, dto.OCLM14, dto.OCLM15, dto.OCLM16, dto.OCLM17, dto.OCLM18, dto.OCLM19, dto.OCLM20, dto._OCLM21, dto._OCLM22, dto._OCLM23, dto._OCLM24, dto._OCLM25, dto._OCLM26, dto._OCLM27, dto._OCLM28, dto._OCLM29, dto._OCLM30)
                TabelaBD.AcceptChanges()
            Next

            Dim ds As New DataSet
            ds.Tables.Add(TabelaBD)
            For Each row As DataRow In ds.Tables(0).Rows
                Dim IDAgrupMatricula As String = ""

                ' OCLM1 must contain a "#" followed by integer text, or pkods(1) fails; with
                ' ColocaAgrupadorMatricula set, "12#0" gets a new GUID grouper since 0 is not
                ' above 0, while "12#3" keeps the empty grouper.
                Dim pkods As String() = Split(row.Item("OCLM1"), "#")
                If ColocaAgrupadorMatricula AndAlso Not (CInt(pkods(1)) > 0) Then
                    IDAgrupMatricula = Guid.NewGuid.ToString
                End If

                ' A returned 0 leaves this row out of every follow-up; otherwise its key is kept
                ' with the grouper used, which may be empty.
                Dim IDMatr As Integer = GravaMatriculaAlunoNaTurma(row, IDTurma, AnoLectivo, NumeroDisciplinas, True, Utilizador, CheckExistAlunoNaTurma, IDAgrupMatricula)
                If IDMatr <> 0 Then
                    ListaIDMatr.Add(Tuple.Create(IDMatr, IDAgrupMatricula))
                    ' The name passed on is "REE-" plus the user name, cut to at most 50
                    ' characters.
                    Dim RENome As String = Left("REE-" & Utilizador, 50)
                    ' The current school year is tried first, and only when that returns False is
                    ' the previous year tried.
                    If Not CheckRecuperaEE(IDMatr, IDTurma, AnoLectivo, RENome) Then
                        CheckRecuperaEE(IDMatr, IDTurma, AnoLectivo - 1, RENome)
                    End If
                End If
            Next

            ' A non-zero Count converts to True, so the follow-ups run only when at least one
            ' enrolment was saved.
            If ListaIDMatr.Count Then
                VerificaAlunoMatriculadoAnosAnterioresDaTurma(ListaIDMatr, IDTurma, Utilizador)
                ' VerificaAlunoMatriculadoAnosAnterioresDaTurma gets the full tuples with
                ' groupers, while this call gets the list reduced to one entry per enrolment key.
                mss.CheckRecuperaEscalaoAseNovaMatricula(ListaIDMatr.Distinct(Function(x) x.Item1).ToList, IDTurma, Utilizador)
            End If

            'Auxílio Disciplinas default OFF
            For Each DTO In PrS.DaListaDisciplinasTurma(IDTurma, 0.0, False)
                ' Reads every OfertaTurno of the discipline's curricular offer; this pass runs
                ' whether or not any enrolment was saved above.
                Dim sqlds As DataSet = DB.Select() _
                            .From(OfertaTurno.Schema) _
                            .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(DTO.Pk_OfertaCurricular) _
                            .ExecuteDataSet()

                For Each ro As DataRow In sqlds.Tables(0).Rows
                    AuxilioDiscSemAlgunsModulosLinhaMatriculaModulo(DTO.Pk_OfertaCurricular, ro("PK_OfertaTurno"), Utilizador)
                Next
            Next
        End Sub


    End Class

End Namespace
