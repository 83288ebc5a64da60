' Runs data-update routines on the school database. They fill discipline and class on behaviour
' records, set start and end school years on course training contracts, and link curricular
' modules to a curricular matrix. The two InsereModuloComMatriz overloads find or create a module
' by designation and code, then hand off to InsereModuloNasOfertas. That routine fills three link
' layers in a fixed order: matrix to module, curricular offer to distribution module, and
' enrolment line to distribution module. Each of those inserts carries a WHERE NOT EXISTS guard,
' so a repeat run adds no duplicate pairs.
Imports GalmelioMais.Core
Imports System.Web
Imports System.Text.RegularExpressions
Imports UpdatesProfissional
Imports System.Data.SqlClient
Imports SubSonic
Imports BriteRix.DAL


Partial Public Class Actualizacoes_Funcoes2


    ''' <summary>
    ''' For each behaviour record, finds the discipline and class reached from its enrolment through
    ''' a teacher shift that belongs to the record's teacher, and writes both values back onto the
    ''' record. Reads and writes go through the connection of the provider named by NomeProvider.
    ''' </summary>
    Public Shared Sub ColocaDisciplinaTurmaComportamentoAluno(ByVal NomeProvider As String)

        ' Leaves quietly when the table is absent, so the routine can run against databases that
        ' lack it.
        If Actualizacoes_Funcoes.VerificaExisteTabela("M_MatriculaComportamentoAluno", NomeProvider) = False Then Exit Sub

        Dim vQuery As String = "Select * from M_MatriculaComportamentoAluno"
        Dim dtMatriculaComportamentoAluno As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, vQuery, SQL.EmptyParam)
        Dim dsQueryDisciplina As DataSet
        For Each vRow As DataRow In dtMatriculaComportamentoAluno.Rows

            ' Join path: enrolment, enrolment line, shift offer, teacher shift, curricular offer,
            ' distribution, matrix, discipline. Every join is inner, so a broken link anywhere
            ' yields no rows.
            dsQueryDisciplina = DAL.DB.Select(DAL.Disciplina.Columns.Pk_Disciplina, OfertaCurricular.Columns.Fk_Turma).From(Matricula.Schema).
                InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn).
                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
                InnerJoin(ProfessorTurno.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).
                InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                InnerJoin(DAL.Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).
                Where(Matricula.Pk_MatriculaColumn).IsEqualTo(CInt(vRow("FK_Matricula"))).
                And(ProfessorTurno.Fk_ProfessorColumn).IsEqualTo(CInt(vRow("FK_Professor"))).ExecuteDataSet

            ' With no match the record keeps its values. With several matches each UPDATE rewrites
            ' the same record, so the last row returned decides the final discipline and class.
            For Each rDisciplinaTurma As DataRow In dsQueryDisciplina.Tables(0).Rows

                vQuery = "UPDATE M_MatriculaComportamentoAluno SET FK_Disciplina = " & CInt(rDisciplinaTurma("PK_Disciplina")) & ", FK_Turma = " & CInt(rDisciplinaTurma("FK_Turma")) & " WHERE (PK_MatriculaComportamentoAluno = " & CInt(vRow("PK_MatriculaComportamentoAluno")) & ")"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, vQuery, SQL.EmptyParam)

            Next

        Next

    End Sub


    ''' <summary>
    ''' Ignores NomeProvider and always uses the fixed provider connection. For each course with a
    ''' training contract it sets the start year to the earliest class year found and the end year
    ''' to start plus 2. For example, a minimum of 10 gives start 10 and end 12.
    ''' </summary>
    Public Shared Sub ColocaAnoLectivoInicioFimContratoCurso(ByVal NomeProvider As String)

        Dim vQuery As String = "SELECT C_CursoContratoFormacao.FK_Curso, MIN(M_Turma.AnoLectivo) AS AnoLect "
        ' Contracts are matched on both course and school of the offer, but grouping is by course
        ' only, so the minimum covers every school that holds a contract for that course.
        vQuery += "FROM M_Turma INNER JOIN M_OfertaCurricular ON M_Turma.PK_Turma = M_OfertaCurricular.FK_Turma INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN C_CursoContratoFormacao ON C_MatrizCurricular.FK_Curso = C_CursoContratoFormacao.FK_Curso AND M_OfertaCurricular.FK_Escola = C_CursoContratoFormacao.FK_Escola "
        vQuery += "GROUP BY C_CursoContratoFormacao.FK_Curso "

        Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vQuery, SQL.EmptyParam)
        For Each vRow As DataRow In dt.Rows
            ' Filters on FK_Curso alone, so every contract row of the course, in any school,
            ' receives the same two years.
            vQuery = "UPDATE C_CursoContratoFormacao SET AnoLectivoInicio = " & CInt(vRow("AnoLect")) & ", AnoLectivoFim = " & CInt(vRow("AnoLect")) + 2 & " WHERE (FK_Curso = " & CInt(vRow("FK_Curso")) & ") "
            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vQuery, SQL.EmptyParam)
        Next
    End Sub


    ''' <summary>
    ''' Links a module to matrix IDMatriz without a precedence module; passing 0 to
    ''' InsereModuloNasOfertas stores Precedencia as NULL. IDMatriz 0 does nothing. When IDModulo is
    ''' 0, the module is looked up by designation and code and is created and linked only when no
    ''' match exists; an existing match is left unlinked here.
    ''' </summary>
    Public Shared Sub InsereModuloComMatriz(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer, ByVal IDModulo As Integer, ByVal LogVersao As String)

        If IDMatriz = 0 Then Exit Sub

        Dim tQueryString As String = ""
        Dim tQueryModulo As String = ""

        If LogVersao = "" Then LogVersao = ""

        If IDModulo = 0 Then

            ' LIKE treats % and _ inside the values as wildcards. GROUP BY on the key yields one
            ' row per matching module.
            tQueryModulo = "SELECT  PK_ModuloCurricular FROM C_ModuloCurricular WHERE (Designacao LIKE @Designacao) AND (Codigo LIKE @Codigo) GROUP BY PK_ModuloCurricular "

            Try
                ' Null designation or code becomes an empty string, which under LIKE matches only
                ' empty column values.
                If SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of String)("Codigo", If(Codigo, ""))).Rows.Count = 0 Then

                    Dim vIDModulo As Integer = 0

                    tQueryString = "INSERT INTO C_ModuloCurricular ( Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                    ' Numero and NaoEditavel are concatenated as integers. The school stays NULL,
                    ' timestamps come from the server, and LogVersao fills both creator and
                    ' modifier.
                    tQueryString += "VALUES (" & Numero & ", @Codigo, @Designacao, @CargaHoraria, " & NaoEditavel & ", NULL, GETDATE(), @LogVersao, GETDATE(), @LogVersao) "
                    SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.Parameter(Of String)("Codigo", If(Codigo, "")), SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of Double)("CargaHoraria", CargaHoraria), SQL.Parameter(Of String)("LogVersao", LogVersao))

                    ' Reruns the same lookup to obtain the key of the row just inserted. If the
                    ' pattern matches more than one module, the first row returned is taken.
                    vIDModulo = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of String)("Codigo", If(Codigo, ""))).Rows(0).Item(0)
                    ' False means each distribution row gets Ordem 0 and CargaHoraria 0 instead of
                    ' the given load.
                    InsereModuloNasOfertas(vIDModulo, IDMatriz, Numero, CargaHoraria, False, LogVersao, 0)

                End If
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace intact.
                Throw
            End Try

        Else

            ' With a known module, the propagation runs only when the matrix-module link is
            ' missing. An existing link means offers and enrolment lines are not revisited.
            tQueryString = "SELECT PK_ModuloDisciplina FROM C_ModuloDisciplina  WHERE (FK_MatrizCurricular = " & IDMatriz & ") AND (FK_ModuloCurricular = " & IDModulo & ") GROUP BY PK_ModuloDisciplina "
            If SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.EmptyParam).Rows.Count = 0 Then
                InsereModuloNasOfertas(IDModulo, IDMatriz, Numero, CargaHoraria, False, LogVersao, 0)
            End If


        End If


    End Sub


    ''' <summary>
    ''' Same flow as the overload above, but passes IDModuloPrecedencia through, so a nonzero value
    ''' is stored as Precedencia on each new distribution row.
    ''' </summary>
    Public Shared Sub InsereModuloComMatriz(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer, ByVal IDModulo As Integer, ByVal LogVersao As String, ByVal IDModuloPrecedencia As Integer)

        If IDMatriz = 0 Then Exit Sub

        Dim tQueryString As String = ""
        Dim tQueryModulo As String = ""

        If LogVersao = "" Then LogVersao = ""

        If IDModulo = 0 Then

            tQueryModulo = "SELECT  PK_ModuloCurricular FROM C_ModuloCurricular WHERE (Designacao LIKE @Designacao) AND (Codigo LIKE @Codigo) GROUP BY PK_ModuloCurricular "

            Try
                If SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of String)("Codigo", If(Codigo, ""))).Rows.Count = 0 Then

                    Dim vIDModulo As Integer = 0

                    tQueryString = "INSERT INTO C_ModuloCurricular ( Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                    tQueryString += "VALUES (" & Numero & ", @Codigo, @Designacao, @CargaHoraria, " & NaoEditavel & ", NULL, GETDATE(), @LogVersao, GETDATE(), @LogVersao) "
                    SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.Parameter(Of String)("Codigo", If(Codigo, "")), SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of Double)("CargaHoraria", CargaHoraria), SQL.Parameter(Of String)("LogVersao", LogVersao))

                    vIDModulo = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.Parameter(Of String)("Designacao", If(Designacao, "")), SQL.Parameter(Of String)("Codigo", If(Codigo, ""))).Rows(0).Item(0)
                    InsereModuloNasOfertas(vIDModulo, IDMatriz, Numero, CargaHoraria, False, LogVersao, IDModuloPrecedencia)

                End If
            Catch ex As Exception
                Throw
            End Try

        Else

            tQueryString = "SELECT PK_ModuloDisciplina FROM C_ModuloDisciplina  WHERE (FK_MatrizCurricular = " & IDMatriz & ") AND (FK_ModuloCurricular = " & IDModulo & ") GROUP BY PK_ModuloDisciplina "
            If SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.EmptyParam).Rows.Count = 0 Then
                InsereModuloNasOfertas(IDModulo, IDMatriz, Numero, CargaHoraria, False, LogVersao, IDModuloPrecedencia)
            End If


        End If


    End Sub


    ''' <summary>
    ''' Returns the key of the module whose CodigoInterno matches, or 0 when none does. 0 is the
    ''' value InsereModuloComMatriz reads as "look up or create". If several modules match, the
    ''' first row returned wins.
    ''' </summary>
    Public Shared Function DaIDModuloPeloCodigoInterno(ByVal CodigoInterno As Integer) As Integer

        Dim tQueryString As String = ""
        Dim dt As New DataTable

        tQueryString = "SELECT PK_ModuloCurricular AS ID FROM C_ModuloCurricular WHERE (CodigoInterno = " & CodigoInterno & ") GROUP BY PK_ModuloCurricular"
        dt = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.EmptyParam)
        If dt.Rows.Count <> 0 Then
            Return dt.Rows(0).Item(0)
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Propagates module IDModulo through matrix IDMatriz in three steps whose order matters. The
    ''' final step reads the distribution rows that the second step creates. An empty LogVersao is
    ''' replaced by a fixed default label.
    ''' </summary>
    Public Shared Sub InsereModuloNasOfertas(ByVal IDModulo As Integer, ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal CargaHoraria As Double, ByVal ColocaCargaHorariaDistribuicaoModulo As Boolean, ByVal LogVersao As String, ByVal IDModuloPrecedencia As Integer)

        Dim tQueryString As String = ""
        Dim tQueryModulo As String = ""

        If LogVersao = "" Then LogVersao = "INOVAR +AZ - ATUALIZAÇÃO"

        tQueryString = "INSERT INTO C_ModuloDisciplina (FK_ModuloCurricular, FK_MatrizCurricular, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
        ' INSERT ... SELECT without FROM produces one row, and the NOT EXISTS filter drops it when
        ' the pair is already linked.
        tQueryString += "SELECT " & IDModulo & ", " & IDMatriz & ", GETDATE(), @LogVersao, GETDATE(), @LogVersao "
        tQueryString += "WHERE NOT EXISTS (SELECT 1 FROM C_ModuloDisciplina WHERE (FK_MatrizCurricular = " & IDMatriz & ") AND (FK_ModuloCurricular = " & IDModulo & ")) "
        GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryString, SQL.Parameter(Of String)("LogVersao", LogVersao))

        ' Selects every curricular offer whose distribution belongs to the matrix; each offer gets
        ' its own distribution row.
        tQueryModulo = "SELECT M_OfertaCurricular.PK_OfertaCurricular "
        tQueryModulo += "FROM M_OfertaCurricular INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
        tQueryModulo += "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = " & IDMatriz & ")"

        Dim sQueryString As New System.Text.StringBuilder

        For Each vRowMod As DataRow In GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.EmptyParam).Rows

            ' With the flag on, Numero 3, load 25 and precedence 0 give Ordem 3, Precedencia NULL,
            ' Numero 3, CargaHoraria 25. With the flag off the same input gives Ordem 0 and
            ' CargaHoraria 0, and Numero is still 3.
            tQueryString = "INSERT INTO M_DistribuicaoModulo (FK_OfertaCurricular, FK_ModuloCurricular, Ordem, Precedencia, Numero, CargaHoraria, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
            If ColocaCargaHorariaDistribuicaoModulo = True Then
                If IDModuloPrecedencia = 0 Then
                    tQueryString += "SELECT " & CInt(vRowMod("PK_OfertaCurricular")) & ", " & IDModulo & ", " & Numero & ", NULL, " & Numero & ", @CargaHoraria, GETDATE(), @LogVersao, GETDATE(), @LogVersao "
                Else
                    tQueryString += "SELECT " & CInt(vRowMod("PK_OfertaCurricular")) & ", " & IDModulo & ", " & Numero & ", " & IDModuloPrecedencia & ", " & Numero & ", @CargaHoraria, GETDATE(), @LogVersao, GETDATE(), @LogVersao "
                End If
            Else
                If IDModuloPrecedencia = 0 Then
                    tQueryString += "SELECT " & CInt(vRowMod("PK_OfertaCurricular")) & ", " & IDModulo & ", 0, NULL, " & Numero & ", 0, GETDATE(), @LogVersao, GETDATE(), @LogVersao "
                Else
                    tQueryString += "SELECT " & CInt(vRowMod("PK_OfertaCurricular")) & ", " & IDModulo & ", 0, " & IDModuloPrecedencia & ", " & Numero & ", 0, GETDATE(), @LogVersao, GETDATE(), @LogVersao "
                End If

            End If

            tQueryString += "WHERE NOT EXISTS (SELECT 1 FROM M_DistribuicaoModulo WHERE (FK_OfertaCurricular = " & CInt(vRowMod("PK_OfertaCurricular")) & ") AND (FK_ModuloCurricular = " & IDModulo & ")); "
            ' Statements are joined with semicolons into one batch. Both parameters are shared by
            ' every statement, and @CargaHoraria is bound even when no statement uses it.
            sQueryString.Append(tQueryString)
        Next

        ' Skipped when the matrix has no offers. The batch runs once with the longer timeout value
        ' passed to SQL.X.
        If sQueryString.Length > 0 Then GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sQueryString.ToString, 6000, {SQL.Parameter(Of String)("LogVersao", LogVersao), SQL.Parameter(Of Double)("CargaHoraria", CargaHoraria)})

        ' Yields one row per pair of offer and enrolment line. Offers with no enrolment lines do
        ' not appear.
        tQueryModulo = "SELECT  M_OfertaCurricular.PK_OfertaCurricular, M_LinhaMatricula.PK_LinhaMatricula "
        tQueryModulo += "FROM M_OfertaCurricular INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno "
        tQueryModulo += "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = " & IDMatriz & ")"

        Dim vDt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, tQueryModulo, SQL.EmptyParam)
        ' Distinct offer keys feed the IN filter. An empty list means no enrolment lines exist, so
        ' the routine stops before building an empty IN.
        Dim vOfertas As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.Distinct(vDt, "PK_OfertaCurricular").ToList
        If vOfertas.Count = 0 Then Exit Sub

        ' Reads this module's distribution rows in those offers, including rows the batch above
        ' has just inserted.
        Dim vDsDistribuicaoModulo As DataSet = DAL.DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, DistribuicaoModulo.Columns.Fk_OfertaCurricular) _
                            .From(DistribuicaoModulo.Schema) _
                            .Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).In(vOfertas) _
                            .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
                            .ExecuteDataSet

        ' Each enrolment line gets its own batch and database round trip.
        For Each vRow As DataRow In vDt.Rows

            Dim sInsersSQL As New System.Text.StringBuilder

            ' Filters the in-memory rows by the line's offer. Each matching distribution row
            ' yields one link, so earlier duplicates would each get a link.
            For Each vDistMod As DataRow In vDsDistribuicaoModulo.Tables(0).Select("FK_OfertaCurricular = " & vRow("PK_OfertaCurricular") & "")

                Dim vFKLinhaMatricula As Integer = vRow("PK_LinhaMatricula")
                Dim vFKDistribuicaoModulo As Integer = vDistMod(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo)

                ' New links start with Nota 0, and the NOT EXISTS guard keeps existing grades
                ' untouched.
                sInsersSQL.Append("INSERT INTO M_LinhaMatriculaModulo (Fk_LinhaMatricula, Fk_DistribuicaoModulo, Nota, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) SELECT " & vFKLinhaMatricula & ", " & vFKDistribuicaoModulo & ", 0, GETDATE(), @LogVersao, GETDATE(), @LogVersao ")
                sInsersSQL.Append("WHERE NOT EXISTS (SELECT 1 FROM M_LinhaMatriculaModulo WHERE (FK_LinhaMatricula = " & vFKLinhaMatricula & ") AND (FK_DistribuicaoModulo = " & vFKDistribuicaoModulo & ")); ")

            Next

            ' Skipped when the line's offer has no distribution row for this module.
            If sInsersSQL.Length > 0 Then GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sInsersSQL.ToString, 6000, {SQL.Parameter(Of String)("LogVersao", LogVersao)})

        Next

    End Sub

End Class
