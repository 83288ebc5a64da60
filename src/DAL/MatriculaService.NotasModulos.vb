' Reads and writes module grades held on enrolment module lines (LinhaMatriculaModulo), as part of
' MatriculaService. DaModulosTurmaDisciplina lists a discipline's modules across the classes that
' TurmaService.DaLista3TurmasCurso returns. DaDadosModuloTurmaDisciplinaAluno reads a student's
' grade rows for one module, and moves to an earlier school year's enrolment line when the current
' grade is empty or zero. The Grava* methods first log the change through LogService, then set the
' fields and save. After a non-zero grade, they call VerificaGravaNotaModuloDisciplinasAtrasadas,
' which copies that grade to the matching module line of older enrolments linked through
' MatriculasRecuperadasLOG.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs
Imports BriteRix.DAL
Imports System.Globalization
Imports System.Collections.Generic
Imports System.Linq
Imports SubSonic


Namespace DAL


Partial Public Class MatriculaService

    Public Function DaModulosTurmaDisciplina(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal IDEscola As Integer) As DataTable

        Dim Result As New DataTable
        Dim ComandoSql As String = ""
        Dim serv As New TurmaService

        ' The IN list is seeded with 0 so its text is always valid SQL: ids 7 and 9 give "(0, 7,
        ' 9)", and an empty list gives "(0)".
        Dim StringTurmasCurso As String = "(0"
        Dim Lista3TurmasCurso As List(Of Integer) = serv.DaLista3TurmasCurso(IDTurma, IDEscola)
        For i As Integer = 0 To Lista3TurmasCurso.Count - 1
            StringTurmasCurso = StringTurmasCurso & ", " & Lista3TurmasCurso(i)
        Next
        StringTurmasCurso = StringTurmasCurso & ")"


        ' Both branches build the SELECT and joins with SubSonic, then append WHERE, GROUP BY and
        ' ORDER BY as raw text, because BuildSqlStatement stops after the joins.
        If OrdemNaturalModulos = True Then
            ' MODULOS NAO TEM ORDEM , UTILIZA ORDEM NATURAL
            ComandoSql = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo, ModuloCurricular.Columns.Designacao, ModuloCurricular.CodigoInternoColumn.QualifiedName).
             From(OfertaCurricular.Schema).
             InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
             InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
             InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
             InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
             BuildSqlStatement

            ' The class ids are written into the text, while the discipline goes through the
            ' parameter. Only this branch filters out distribution rows whose CargaHoraria is 0.
            ComandoSql = ComandoSql & _
                "Where (" & MatrizCurricular.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & OfertaCurricular.Columns.Fk_Turma & " IN " & StringTurmasCurso & ") AND (" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria & " <> 0) "

            ' Grouping turns a module that appears in several classes' distributions into one row.
            ' Numero is in the GROUP BY only so that the ORDER BY below can use it without
            ' selecting it.
            ComandoSql = ComandoSql & _
               "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo & ", " & ModuloCurricular.Columns.Designacao & ", " & Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & ", " & ModuloCurricular.CodigoInternoColumn.QualifiedName & " "

            ComandoSql = ComandoSql & _
                "ORDER BY " & Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & " "

            Result = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, ComandoSql, SQL.Parameter("IDDisciplina", IDDisciplina))
        Else
            ' The MAX(Ordem) expression is aliased as Codigo, so callers read the same column
            ' names in both modes. In this mode the column holds the highest order number across
            ' the listed classes, not the module code.
            ComandoSql = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, "MAX (" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & ") AS Codigo", ModuloCurricular.Columns.Designacao, ModuloCurricular.CodigoInternoColumn.QualifiedName).
               From(OfertaCurricular.Schema).
               InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
               InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
               InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
               InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
               BuildSqlStatement

            ' The table and column names are written literally here, unlike the other branch, so
            ' this text must follow any schema rename by hand. This branch does not filter on
            ' CargaHoraria.
            ComandoSql = ComandoSql & "WHERE (C_MatrizCurricular.FK_Disciplina = @IDDisciplina) AND (M_OfertaCurricular.FK_Turma IN " & StringTurmasCurso & ")  "

            ComandoSql = ComandoSql & "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Designacao & ", " & ModuloCurricular.CodigoInternoColumn.QualifiedName & "  "
            ' HAVING works on the grouped maximum. A module with Ordem 0 in every class is
            ' dropped. One with Ordem 0 in one class and 3 in another is kept, with Codigo 3.
            ComandoSql = ComandoSql & "HAVING (MAX(M_DistribuicaoModulo.Ordem) <> 0)"

            ComandoSql = ComandoSql & "ORDER BY MAX(M_DistribuicaoModulo.Ordem) "
            Result = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, ComandoSql, SQL.Parameter("IDDisciplina", IDDisciplina))
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Returns a DataSet with one table of grade rows for one module on one enrolment line. If the
    ''' current grade is null or 0 and the class year allows it, the rows are read from the same
    ''' student's enrolment line of an earlier school year, if that line has a non-zero grade for
    ''' the module.
    ''' </summary>
    Public Function DaDadosModuloTurmaDisciplinaAluno(ByVal IDLinhaMatricula As Integer, ByVal IDModulo As Integer) As DataSet

        ' The table is built by hand with fixed columns, so callers get the same shape even when
        ' no rows are found. DataNota is held as text.
        Dim Result As New DataTable
        Result.Columns.Add("Pk_LinhaMatriculaModulo", GetType(Integer))
        Result.Columns.Add("Nota", GetType(Double))
        Result.Columns.Add("DataNota", GetType(String))
        Result.Columns.Add("ProvaRecuperacao", GetType(Boolean))
        Result.AcceptChanges()

        ' Working copy of the line id. The fallback below may replace it, and the final query uses
        ' whatever value it ends with.
        Dim _IDLinhaMatricula As Integer = IDLinhaMatricula
        Dim DSNota As New DataSet
        Dim DSAnterior As New DataSet

        ' Fetches the class's school year, course offer number and year of study, the school, the
        ' student and the current grade. Only the first returned row is looked at.
        DSNota = DB.Select(Turma.Columns.AnoLectivo, Turma.Columns.NumeroOfertaCurso, Turma.Columns.Fk_Ano, OfertaCurricular.Columns.Fk_Escola, Matricula.Columns.Fk_Aluno, LinhaMatriculaModulo.Columns.Nota) _
            .From(Matricula.Schema) _
            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
            .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .Where(LinhaMatricula.Columns.Pk_LinhaMatricula).IsEqualTo(_IDLinhaMatricula) _
            .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
            .ExecuteDataSet


        ' With no row for this line and module, no fallback is tried and the final query runs on
        ' the original line.
        If DSNota.Tables(0).Rows.Count <> 0 Then

            ' DBNull and 0 are both treated as no grade, so either one triggers the search in
            ' earlier years.
            If DSNota.Tables(0).Rows(0).Item("Nota") Is DBNull.Value OrElse CDbl(DSNota.Tables(0).Rows(0).Item("Nota")) = 0 Then
                'Nota =0

                ' Proxima Nota é de zero procura na turma anterior Disciplinar dode que veio por recuperação a mesma
                Dim lAnoLectivo As Integer
                Dim lNumeroOfertaCurso As Integer
                Dim lFK_Escola As Integer
                Dim lFK_Aluno As Integer

                lAnoLectivo = CInt(DSNota.Tables(0).Rows(0).Item("AnoLectivo"))
                lNumeroOfertaCurso = CInt(DSNota.Tables(0).Rows(0).Item("NumeroOfertaCurso"))
                lFK_Escola = CInt(DSNota.Tables(0).Rows(0).Item("FK_Escola"))
                lFK_Aluno = CInt(DSNota.Tables(0).Rows(0).Item("FK_Aluno"))

                ' Ano._12ºAno tries AnoLectivo minus 1, then minus 2. Ano._11ºAno tries only minus
                ' 1. Ano._10ºAno and any other value keep the original line. For a class with
                ' AnoLectivo N in Ano._12ºAno, years N-1 and then N-2 are searched.
                Select Case CInt(DSNota.Tables(0).Rows(0).Item("FK_Ano"))
                    Case Ano._12ºAno
                        ' The earlier line must match the same NumeroOfertaCurso, school, student
                        ' and module. Only the school year differs.
                        DSAnterior = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, LinhaMatriculaModulo.Columns.Nota) _
                            .From(Matricula.Schema) _
                            .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                            .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                            .Where(Turma.Columns.AnoLectivo).IsEqualTo(lAnoLectivo - 1) _
                            .And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(lNumeroOfertaCurso) _
                            .And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(lFK_Escola) _
                            .And(Matricula.Columns.Fk_Aluno).IsEqualTo(lFK_Aluno) _
                            .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
                            .ExecuteDataSet

                        ' Try(Of Double) with default 0 makes a null Nota on the earlier row count
                        ' as no grade. Only the first returned row is checked.
                        If DSAnterior.Tables(0).Rows.Count <> 0 AndAlso DSAnterior.Tables(0).Rows(0).Try(Of Double)("Nota", 0) <> 0 Then
                            _IDLinhaMatricula = CInt(DSAnterior.Tables(0).Rows(0).Item("Pk_LinhaMatricula"))
                        Else
                            ' um ano mais tarde ???
                            DSAnterior = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, LinhaMatriculaModulo.Columns.Nota) _
               .From(Matricula.Schema) _
               .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
               .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
               .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
               .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
               .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
               .Where(Turma.Columns.AnoLectivo).IsEqualTo(lAnoLectivo - 2) _
               .And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(lNumeroOfertaCurso) _
               .And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(lFK_Escola) _
               .And(Matricula.Columns.Fk_Aluno).IsEqualTo(lFK_Aluno) _
               .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
               .ExecuteDataSet
                            ' If neither earlier year has a non-zero grade, _IDLinhaMatricula
                            ' keeps its original value and the current rows are returned.
                            If DSAnterior.Tables(0).Rows.Count <> 0 AndAlso DSAnterior.Tables(0).Rows(0).Try(Of Double)("Nota", 0) <> 0 Then
                                _IDLinhaMatricula = CInt(DSAnterior.Tables(0).Rows(0).Item("Pk_LinhaMatricula"))
                            End If

                        End If
                    Case Ano._11ºAno

                        DSAnterior = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, LinhaMatriculaModulo.Columns.Nota) _
                           .From(Matricula.Schema) _
                           .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                           .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                           .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                           .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                           .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                           .Where(Turma.Columns.AnoLectivo).IsEqualTo(lAnoLectivo - 1) _
                           .And(Turma.Columns.NumeroOfertaCurso).IsEqualTo(lNumeroOfertaCurso) _
                           .And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(lFK_Escola) _
                           .And(Matricula.Columns.Fk_Aluno).IsEqualTo(lFK_Aluno) _
                           .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
                           .ExecuteDataSet

                        ' Same rule as the 12th-year case, with a single year back.
                        If DSAnterior.Tables(0).Rows.Count <> 0 AndAlso DSAnterior.Tables(0).Rows(0).Try(Of Double)("Nota", 0) <> 0 Then
                            _IDLinhaMatricula = CInt(DSAnterior.Tables(0).Rows(0).Item("Pk_LinhaMatricula"))
                        End If

                    Case Ano._10ºAno ' 10 11 12 13 14
                        ' anos intermédios?
                        ' não vai buscar
                End Select
            End If
        End If


        Dim ds As New DataSet
        ' Reads the rows of whichever line was chosen. When one line holds several distributions
        ' of the same module, they come back in DistribuicaoModulo.Ordem order.
        ds = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, LinhaMatriculaModulo.Columns.Nota, LinhaMatriculaModulo.Columns.DataNota, LinhaMatriculaModulo.Columns.ProvaRecuperacao) _
            .From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).IsEqualTo(_IDLinhaMatricula) _
            .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
            .OrderAsc(DistribuicaoModulo.Columns.Ordem) _
            .ExecuteDataSet

        For Each row As DataRow In ds.Tables(0).Rows
            Dim lDataNota As String = ""
            Dim lProvaRecuperacao As Boolean

            If row.Item("DataNota") Is DBNull.Value Then
                lDataNota = ""
            Else
                ' Split with no delimiter splits on spaces, so text like "dd-MM-yyyy hh:mm" keeps
                ' only the date part. ParseExact throws FormatException unless that part is
                ' exactly in dd-MM-yyyy form. CStr then writes the parsed date back as text in the
                ' current culture's format.
                Dim ArrayData() As String = Split(CStr(row.Item("DataNota")))
                lDataNota = CStr(System.DateTime.ParseExact(ArrayData(0), "dd-MM-yyyy", DateTimeFormatInfo.InvariantInfo))
            End If
            lProvaRecuperacao = False
            ' A null ProvaRecuperacao is returned as False.
            If Not row.Item("ProvaRecuperacao") Is DBNull.Value Then lProvaRecuperacao = CBool(row.Item("ProvaRecuperacao"))
            Result.Rows.Add(row.Item("Pk_LinhaMatriculaModulo"), row.Item("Nota"), lDataNota, lProvaRecuperacao)
            ' AcceptChanges marks each added row as unchanged, so the returned table shows no
            ' pending row states.
            Result.AcceptChanges()
        Next

        Dim DSResultado As New DataSet
        DSResultado.Tables.Add(Result)

        Return DSResultado

    End Function

    ''' <summary>
    ''' Copies a grade just recorded on an enrolment's module line to the matching module line of
    ''' older enrolments that MatriculasRecuperadasLOG links to this enrolment. It returns without
    ''' writing when the enrolment, the links, the module data or a suitable target line is missing.
    ''' At most one older line is written per call.
    ''' </summary>
    Public Sub VerificaGravaNotaModuloDisciplinasAtrasadas(ByVal PKlinhaMatricula As Integer, ByVal PKLinhaMatriculaModulo As Integer, ByVal Nota As Double, ByVal DataNota As String)

        Dim rowLinMat As New LinhaMatricula(PKlinhaMatricula)

        Dim parFK_Matricula As Integer = rowLinMat.Fk_Matricula
        ' An Fk_Matricula of 0 ends the method before any query runs.
        If parFK_Matricula = 0 Then Exit Sub

        Dim DSModuloOrigem As New DataSet
        Dim parFK_ModuloCurricular As Integer = 0
        Dim parFK_Disciplina As Integer = 0
        Dim parFK_ComponenteFormacao As Integer = 0

        ' DESCOBRE DISCIPLINAS VINDAS DE RECUPERACAO

        Dim ListaMatriculasAnteriores As List(Of Integer) = New List(Of Integer)

        ' A log row may name this enrolment in any of its three "Nova" columns. For each matching
        ' row, all three "Antiga" columns are collected.
        DSModuloOrigem = DB.Select(MatriculasRecuperadasLOG.Columns.Fk_Matricula1Antiga, MatriculasRecuperadasLOG.Columns.Fk_Matricula2Antiga, MatriculasRecuperadasLOG.Columns.Fk_Matricula3Antiga) _
                .From(MatriculasRecuperadasLOG.Schema) _
                .Where(MatriculasRecuperadasLOG.Columns.Fk_Matricula1Nova).IsEqualTo(parFK_Matricula) _
                .Or(MatriculasRecuperadasLOG.Columns.Fk_Matricula2Nova).IsEqualTo(parFK_Matricula) _
                .Or(MatriculasRecuperadasLOG.Columns.Fk_Matricula3Nova).IsEqualTo(parFK_Matricula) _
                .ExecuteDataSet

        For Each rowAnterior As DataRow In DSModuloOrigem.Tables(0).Rows
            Dim FKMatricula1Antiga As Integer = 0
            Dim FKMatricula2Antiga As Integer = 0
            Dim FKMatricula3Antiga As Integer = 0

            If Not rowAnterior.Item("Fk_Matricula1Antiga") Is DBNull.Value Then FKMatricula1Antiga = CInt(rowAnterior.Item("Fk_Matricula1Antiga"))
            If Not rowAnterior.Item("Fk_Matricula2Antiga") Is DBNull.Value Then FKMatricula2Antiga = CInt(rowAnterior.Item("Fk_Matricula2Antiga"))
            If Not rowAnterior.Item("Fk_Matricula3Antiga") Is DBNull.Value Then FKMatricula3Antiga = CInt(rowAnterior.Item("Fk_Matricula3Antiga"))

            ' Null or zero ids are skipped and duplicates are ignored. Two log rows that both name
            ' old enrolment 15 give the list {15}.
            If FKMatricula1Antiga <> 0 Then
                If Not ListaMatriculasAnteriores.Contains(FKMatricula1Antiga) Then ListaMatriculasAnteriores.Add(FKMatricula1Antiga)
            End If

            If FKMatricula2Antiga <> 0 Then
                If Not ListaMatriculasAnteriores.Contains(FKMatricula2Antiga) Then ListaMatriculasAnteriores.Add(FKMatricula2Antiga)
            End If

            If FKMatricula3Antiga <> 0 Then
                If Not ListaMatriculasAnteriores.Contains(FKMatricula3Antiga) Then ListaMatriculasAnteriores.Add(FKMatricula3Antiga)
            End If

        Next

        ' With no linked older enrolment, there is nowhere to copy the grade.
        If ListaMatriculasAnteriores.Count = 0 Then Exit Sub



        ' DESCOBRE MODULO EM CASO DE DISCIPLINA

        parFK_ModuloCurricular = 0
        parFK_Disciplina = 0
        parFK_ComponenteFormacao = 0

        ' Finds the module, discipline and training component of the line that just got the grade.
        ' If several rows come back, the loop keeps the last non-null value of each.
        DSModuloOrigem = DB.Select(DistribuicaoModulo.Columns.Fk_ModuloCurricular, MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao) _
          .From(LinhaMatriculaModulo.Schema) _
          .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
          .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
          .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
          .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
          .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).IsEqualTo(PKLinhaMatriculaModulo) _
          .ExecuteDataSet

        For Each row As DataRow In DSModuloOrigem.Tables(0).Rows

            If Not row.Item("FK_ModuloCurricular") Is DBNull.Value Then parFK_ModuloCurricular = CInt(row.Item("FK_ModuloCurricular"))

            If Not row.Item("Fk_Disciplina") Is DBNull.Value Then parFK_Disciplina = CInt(row.Item("Fk_Disciplina"))
            If Not row.Item("Fk_ComponenteFormacao") Is DBNull.Value Then parFK_ComponenteFormacao = CInt(row.Item("Fk_ComponenteFormacao"))

        Next

        ' All three keys must be non-zero, because the next query matches on all of them.
        If parFK_ModuloCurricular = 0 Or parFK_Disciplina = 0 Or parFK_ComponenteFormacao = 0 Then Exit Sub


        ' PROCURA MATRICULA MODULO ANTERIOR E ESCREVE NOTA
        DSModuloOrigem = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, DistribuicaoModulo.CargaHorariaColumn.QualifiedName) _
          .From(LinhaMatriculaModulo.Schema) _
          .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
          .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
          .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
          .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
          .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
          .Where(LinhaMatricula.Columns.Fk_Matricula).In(ListaMatriculasAnteriores) _
          .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(parFK_ModuloCurricular) _
          .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(parFK_Disciplina) _
          .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(parFK_ComponenteFormacao) _
          .ExecuteDataSet()

        For Each row As DataRow In DSModuloOrigem.Tables(0).Rows
            Dim parPK_LinhaMatriculaModulo As Integer

            ' A row with null CargaHoraria falls into the empty branch and is passed over, like a
            ' row whose load is 1 or less. A load of 1 is skipped and a load of 1.5 is written.
            If row.Item("CargaHoraria") Is DBNull.Value Then ' não pode fazer gestão de módulo
            Else
                If CDbl(row.Item("CargaHoraria")) <= 1 Then
                    Continue For ' sai do ciclo e vai procurar na proxima linhaMatricula
                End If

                parPK_LinhaMatriculaModulo = CInt(row.Item("Pk_LinhaMatriculaModulo"))
                Dim linha As New LinhaMatriculaModulo(parPK_LinhaMatriculaModulo)
                ' If the target already holds the same grade, the whole method ends, and later
                ' rows are not tried either.
                If linha.NotaHasValue Then
                    If linha.Nota = Nota Then Exit Sub ' já foi gravada a mesma nota
                End If
                Dim PostCommand As String = "NOTA POR MODULO ATRASADO"
                linha.Nota = Nota
                ' An empty DataNota clears the date. Any other text is converted with
                ' UtilService.CDateMinha.
                If DataNota = "" Then
                    linha.DataNotaHasValue = False
                Else
                    linha.DataNota = UtilService.CDateMinha(DataNota)
                End If
                linha.Save(PostCommand)

                ' Only the first qualifying row is written.
                Exit For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes one grade, with its date and observation, to a module line.
    ''' LogService.SaveLogAlteracaoNotas gets the loaded record before any field is changed, so at
    ''' that call it still holds the stored values. After the save, a non-zero grade is passed on to
    ''' older enrolments.
    ''' </summary>
    Public Sub GravaNotaLinhaMatriculaModulo(ByVal PK_LinhaMatriculaModulo As Integer, ByVal MenuDeOrigem As String, ByVal Nota As Double, ByVal DataNota As String, ByVal EnderecoIP As String, ByVal Utilizador As String, ByVal Observacao As String)

        Dim cLinhaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)
        Dim PostCommand As String

        Dim LServiceLog As New LogService
        LServiceLog.SaveLogAlteracaoNotas(cLinhaModulo, Nota, DataNota, "ALTEROU REGISTO NOTA MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Observacao)

        cLinhaModulo.Nota = Nota
        If DataNota = "" Then
            cLinhaModulo.DataNotaHasValue = False
        Else
            cLinhaModulo.DataNota = UtilService.CDateMinha(DataNota)
        End If

        cLinhaModulo.NotaObs = Observacao
        ' IP and user are joined with "»" and cut to 50 characters with Mid. A 15-character IP
        ' plus the separator plus a 40-character user gives 56 characters, of which the first 50
        ' are kept.
        PostCommand = Mid(EnderecoIP & "»" & Utilizador, 1, 50)

        cLinhaModulo.Save(PostCommand)

        ' A zero grade is never copied to older enrolments.
        If Nota <> 0 Then
            VerificaGravaNotaModuloDisciplinasAtrasadas(cLinhaModulo.Fk_LinhaMatricula, PK_LinhaMatriculaModulo, Nota, DataNota)
        End If

    End Sub


    ''' <summary>
    ''' When GravacaoNotaProposta is True, the whole write goes to ModuloServiceNew and nothing else
    ''' here runs. Otherwise it follows GravaNotaLinhaMatriculaModulo, but also sets NotaCriterios,
    ''' leaves NotaObs untouched and logs Nothing as the observation.
    ''' </summary>
    Public Sub GravaNotaLinhaMatriculaModuloComNotaCriterio(ByVal PK_LinhaMatriculaModulo As Integer, ByVal MenuDeOrigem As String, ByVal Nota As Double, ByVal DataNota As String, ByVal NotaCriterios As Nullable(Of Double), ByVal GravacaoNotaProposta As Boolean, ByVal EnderecoIP As String, ByVal Utilizador As String)

        If GravacaoNotaProposta = True Then
            Dim cModuloService As New ModuloServiceNew
            cModuloService.GravaNotaPropostaLinhaMatriculaModuloComNotaCriterio(PK_LinhaMatriculaModulo, MenuDeOrigem, Nota, DataNota, NotaCriterios, EnderecoIP, Utilizador)

        Else

            Dim cLinhaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)
            Dim PostCommand As String

            Dim LServiceLog As New LogService
            LServiceLog.SaveLogAlteracaoNotas(cLinhaModulo, Nota, DataNota, "ALTEROU REGISTO NOTA MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Nothing)

            cLinhaModulo.Nota = Nota
            If DataNota = "" Then
                cLinhaModulo.DataNotaHasValue = False
            Else
                cLinhaModulo.DataNota = UtilService.CDateMinha(DataNota)
            End If

            ' A null NotaCriterios clears the stored value instead of leaving the old one in
            ' place.
            If NotaCriterios.HasValue Then
                cLinhaModulo.NotaCriterios = NotaCriterios.Value
            Else
                cLinhaModulo.NotaCriteriosHasValue = False
            End If
            PostCommand = Mid(EnderecoIP & "»" & Utilizador, 1, 50)

            cLinhaModulo.Save(PostCommand)

            If Nota <> 0 Then
                VerificaGravaNotaModuloDisciplinasAtrasadas(cLinhaModulo.Fk_LinhaMatricula, PK_LinhaMatriculaModulo, Nota, DataNota)
            End If

        End If


    End Sub



    ''' <summary>
    ''' Saves a list of grade edits one item at a time. For each item it logs, sets the grade, date,
    ''' recovery flag, equivalence flag and observation, saves, registers a recovery exam when
    ''' asked, and copies a non-zero grade to older enrolments.
    ''' </summary>
    Public Sub GravaDadosMatriculaModulos(ByVal Lista As List(Of DTOMatriculaDeAlunoEmModulo), ByVal AnoLectivoActivo As Integer, ByVal IDEscola As Integer, ByVal MenudeOrigem As String, ByVal EnderecoIP As String, ByVal Utilizador As String)

        Dim lLogService As New LogService
        For Each MatriculaModulo As DTOMatriculaDeAlunoEmModulo In Lista
            Dim cLinhaModulo As New LinhaMatriculaModulo(MatriculaModulo.Pk_LinhaMatriculaModulo)
            ' DataNota is compared with DBNull.Value, so the DTO can carry a database null here.
            ' The log receives "" in that case.
            lLogService.SaveLogAlteracaoNotas(cLinhaModulo, MatriculaModulo.Nota, If(MatriculaModulo.DataNota Is DBNull.Value, "", MatriculaModulo.DataNota), "ALTEROU REGISTO NOTA MODULO - " & MenudeOrigem, EnderecoIP, Utilizador, Nothing)

            cLinhaModulo.Nota = MatriculaModulo.Nota
            If MatriculaModulo.DataNota Is DBNull.Value Then
                cLinhaModulo.DataNotaHasValue = False
            ElseIf MatriculaModulo.DataNota = "  -  -" Or MatriculaModulo.DataNota = "" Then
                cLinhaModulo.DataNotaHasValue = False
            Else
                cLinhaModulo.DataNota = UtilService.CDateMinha(MatriculaModulo.DataNota)
            End If
            ' A non-zero grade always saves ProvaRecuperacao as False. The DTO's flag is kept only
            ' when the grade is 0.
            If MatriculaModulo.Nota <> 0 Then
                cLinhaModulo.ProvaRecuperacao = False
            Else
                cLinhaModulo.ProvaRecuperacao = MatriculaModulo.ProvaRecuperacao
            End If

            cLinhaModulo.NotaPorEquivalencia = MatriculaModulo.Nota_PorEquivalencia
            cLinhaModulo.NotaObs = If(MatriculaModulo.NotaObs IsNot DBNull.Value, MatriculaModulo.NotaObs, "")

            cLinhaModulo.Save(Mid(EnderecoIP & "»" & Utilizador, 1, 50))

            ' This checks the DTO's flag, not the value just saved. InsereAlunoProvaRecuperacao
            ' therefore runs whenever the DTO asks for it, even when a non-zero grade made the
            ' saved flag False.
            If MatriculaModulo.ProvaRecuperacao Then
                InsereAlunoProvaRecuperacao(cLinhaModulo.Pk_LinhaMatriculaModulo, AnoLectivoActivo, IDEscola, Utilizador)
            End If

            If MatriculaModulo.Nota <> 0 Then
                VerificaGravaNotaModuloDisciplinasAtrasadas(cLinhaModulo.Fk_LinhaMatricula, MatriculaModulo.Pk_LinhaMatriculaModulo, MatriculaModulo.Nota, MatriculaModulo.DataNota)
            End If
        Next MatriculaModulo


    End Sub

    ''' <summary>
    ''' Sets the module situation and its date on one module line. It does nothing when no record
    ''' exists for the key (IsNew). A blank or whitespace-only date clears the field. Any other date
    ''' is cut to its date part. LogUtilizadorIP goes to Save as given, without the 50-character cut
    ''' used elsewhere.
    ''' </summary>
    Public Sub SaveSituacaoMatriculaModulo(ByVal PKLinhaMatricModulo As Integer, ByVal FKSituacao As Integer, ByVal DataSituacao As String, ByVal LogUtilizadorIP As String)

        Dim cLinhaModulo As New LinhaMatriculaModulo(PKLinhaMatricModulo)
        If cLinhaModulo.IsNew Then Exit Sub

        cLinhaModulo.Fk_SituacaoModulo = FKSituacao

        If Trim(DataSituacao) = "" Then
            cLinhaModulo.DataSituacaoModuloHasValue = False
        Else
            cLinhaModulo.DataSituacaoModulo = UtilService.CDateMinha(DataSituacao).Date
        End If

        cLinhaModulo.Save(LogUtilizadorIP)

    End Sub
  ''' <summary>
  ''' Turns each row of the DataSet's first table into a DTO, then hands the whole list to
  ''' GravaDadosMatriculaModulos, so the same logging, saving and propagation rules apply. A missing
  ''' or null Nota becomes 0 and the flags default to False. A null DataNota becomes "", which the
  ''' empty-date branch there handles. The key column must be non-null, or CInt throws. The
  ''' constructor takes its arguments by position, and the slots this call does not fill from the
  ''' row get "", 0 or Nothing.
  ''' </summary>
  Public Sub GravaDadosMatriculaModulosDataSet(ByVal DSModulos As DataSet, ByVal AnoLectivoActivo As Integer, ByVal IDEscola As Integer, ByVal MenuOrigem As String, ByVal EnderecoIP As String, ByVal Utilizador As String)
    Dim Lista As New List(Of DTOMatriculaDeAlunoEmModulo)
    For Each row As DataRow In DSModulos.Tables(0).Rows
      Dim lDataNota As String = ""
      Dim lNotaObs As String
      If Not row.Item("DataNota") Is DBNull.Value Then lDataNota = CStr(row.Item("DataNota"))
      lNotaObs = If(row.Item("NotaObs") IsNot DBNull.Value, CStr(row.Item("NotaObs")), "")
      Lista.Add(New DTOMatriculaDeAlunoEmModulo(CInt(row.Item(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo)), "", row.Try(Of Double)("Nota", 0), lDataNota, 0, row.Try(Of Boolean)("ProvaRecuperacao", False), row.Try(Of Boolean)(LinhaMatriculaModulo.Columns.NotaPorEquivalencia, False), "", 0, 0, "", Nothing, lNotaObs))
    Next row
    GravaDadosMatriculaModulos(Lista, AnoLectivoActivo, IDEscola, MenuOrigem, EnderecoIP, Utilizador)
  End Sub

End Class

End Namespace
