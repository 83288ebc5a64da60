' Reads school data with hand-built SQL and turns the rows into export lines or DTO lists.
' GetNotasParaSIGE3 builds a delimited grade export in several steps. It queries module grades for
' the whole school year. It loads absences and lesson summaries for one period through
' GetTabelaFaltas and GetTabelaSumarios, and filters those tables in memory for each grade row.
' The other methods list classes for a year or for a student, and list a registration's subjects
' or per-subject absence totals. They also pass absence keys to FaltasService and pass offer-key
' pairs to CorrigeModulos. Year and key values go in as SQL parameters, while date ranges and the
' identification database name are spliced into the SQL text.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.StringExt
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs

Namespace DAL
Partial Public Class AuxiliosService


    ''' <summary>
    ''' Connection string of the "SubSonicProvider" provider, read when an instance is created;
    ''' every query in this class runs on it.
    ''' </summary>
    Private cnn As String = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
    Dim cnnIdent As String = SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString


#Region "SIGE3"

    ''' <summary>
    ''' LDatasPeriodos must hold at least six dates, as start/end pairs for periods 1, 2 and 3 at
    ''' indices 0-1, 2-3 and 4-5; fewer than six throws at Item(5). The result is a header line plus
    ''' one line per grade row that has a date.
    ''' </summary>
    Public Function GetNotasParaSIGE3(ByVal AnoLetivo As Integer, ByVal Periodo As Integer, ByVal LDatasPeriodos As List(Of Date), ByVal Separador As String) As List(Of String)
        Dim Util As New UtilService
        Dim strSQL As String = ""
        ' I_IdentAluno is reached by three-part names such as BDIDS & ".dbo.I_IdentAluno" inside a
        ' query run on cnn, so the identification database must be reachable from that same
        ' connection.
        Dim BDIDS As String = Util.DaNomeBaseDados("SubSonicProviderIdentificacao")

        Dim LstRet As New List(Of String)

        ' Grades are taken over the whole year, from the first period's start to the third
        ' period's end, while absences and summaries cover only the requested period.
        Dim DataMinAno As Date = LDatasPeriodos.Item(0).Date
        Dim DataMaxAno As Date = LDatasPeriodos.Item(5).Date
        Dim DataMin As Date = Nothing
        Dim DataMax As Date = Nothing

        LstRet.Add("N_Processo" & Separador & "Nome" & Separador & "Disciplina" & Separador & "Nota1Periodo" & Separador & "Nota2Periodo" & Separador & "Nota3Periodo" & Separador & "NotaPG1" & Separador & "NotaPG2" & Separador & "FaltasInjustificadas" & Separador & "FaltasJustificadas" & Separador & "Observacoes")

        ' A Periodo outside 1 to 3 leaves DataMin and DataMax at the default Date value, and that
        ' value is what the absence and summary queries then receive.
        Select Case Periodo
            Case 1
                DataMin = LDatasPeriodos.Item(0)
                DataMax = LDatasPeriodos.Item(1)
            Case 2
                DataMin = LDatasPeriodos.Item(2)
                DataMax = LDatasPeriodos.Item(3)
            Case 3
                DataMin = LDatasPeriodos.Item(4)
                DataMax = LDatasPeriodos.Item(5)
        End Select


        ' The query joins each module grade line to its registration, class offer, class, subject
        ' and module, and to the student row in the identification database. The year is a
        ' parameter, the date range is text from UtilService.SQLIsBetween, and the results are
        ' ordered by student name.
        strSQL = "SELECT " & BDIDS & ".dbo.I_IdentAluno.NumeroProcesso, " & BDIDS & ".dbo.I_IdentAluno.NOME, PK_Turma, C_Disciplina.NomeExtenso AS Disciplina, "
        strSQL &= "C_ModuloCurricular.Codigo AS CodigoModulo, C_ModuloCurricular.Designacao AS NomeModulo, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, "
        strSQL &= BDIDS & ".dbo.I_IdentAluno.PK_IdentAluno "
        strSQL &= "FROM M_Turma INNER JOIN "
        strSQL &= "M_LinhaMatriculaModulo INNER JOIN "
        strSQL &= "M_LinhaMatricula ON M_LinhaMatriculaModulo.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
        strSQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        strSQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        strSQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        strSQL &= "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo AND "
        strSQL &= "M_OfertaCurricular.PK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular INNER JOIN "
        strSQL &= "C_MatrizCurricular INNER JOIN "
        strSQL &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN "
        strSQL &= "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular ON "
        ' The first ON closes the C_MatrizCurricular group opened at 55, linking it to the offer;
        ' the second ON closes the join from M_Turma opened at 47.
        strSQL &= "M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular ON M_Turma.PK_Turma = M_OfertaCurricular.FK_Turma INNER JOIN "
        strSQL &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
        strSQL &= BDIDS & ".dbo.I_IdentAluno ON " & BDIDS & ".dbo.I_IdentAluno.PK_IdentAluno = M_Matricula.FK_Aluno "
        strSQL &= "WHERE(M_Turma.AnoLectivo = @AnoLetivo) AND (" & UtilService.SQLIsBetween(LinhaMatriculaModulo.DataNotaColumn.QualifiedName, DataMinAno.Date, DataMaxAno.Date) & ") "
        ' Grouping on every selected column collapses identical rows, for example the same grade
        ' reached through more than one join path.
        strSQL &= "GROUP BY " & BDIDS & ".dbo.I_IdentAluno.NumeroProcesso, " & BDIDS & ".dbo.I_IdentAluno.NOME, PK_Turma, C_Disciplina.NomeExtenso, M_LinhaMatriculaModulo.Nota, "
        strSQL &= "M_LinhaMatriculaModulo.DataNota, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, " & BDIDS & ".dbo.I_IdentAluno.PK_IdentAluno "
        ' With no aggregate involved, this HAVING acts as a row filter, so grades equal to 0 never
        ' reach the export.
        strSQL &= "HAVING(M_LinhaMatriculaModulo.Nota <> 0) "
        strSQL &= "ORDER BY " & BDIDS & ".dbo.I_IdentAluno.NOME "
        ' The three queries run once each; the loop below filters the absence and summary tables
        ' in memory with DataTable.Select instead of querying once per grade row.
        Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("AnoLetivo", AnoLetivo))
        Dim dtFaltas As DataTable = GetTabelaFaltas(AnoLetivo, DataMin, DataMax)
        Dim dtSumarios As DataTable = GetTabelaSumarios(AnoLetivo, DataMin, DataMax)
        ' This list is declared outside the loop, so it spans all grade rows. An absence counted
        ' for one grade row is skipped for any later row with the same key, for example a second
        ' grade in the same module.
        Dim lImportacoes As New List(Of String)

        For Each rowdt As DataRow In dtRet.Rows
            Dim IDAluno As Integer = 0
            Dim IDTurma As Integer = 0
            Dim ProcessoAluno As Integer = 0
            Dim NomeAluno As String = ""
            Dim NomeDisciplina As String = ""
            Dim CodModulo As String = ""
            Dim NomeModulo As String = ""
            Dim Nota As Integer = 0
            Dim DataNota As Date = Nothing
            Dim FaltasInjust As Integer = 0
            Dim FaltasJust As Integer = 0
            Dim NotaPeriodo1 As String = ""
            Dim NotaPeriodo2 As String = ""
            Dim NotaPeriodo3 As String = ""

            ' The period columns are derived from the grade date, so a row without one cannot be
            ' placed and is left out of the export.
            If rowdt("DataNota") Is DBNull.Value Then
                Continue For
            End If

            IDAluno = Util.TryGetValue(Of Integer)(rowdt("PK_IdentAluno"), 0)
            IDTurma = Util.TryGetValue(Of Integer)(rowdt("PK_turma"), 0)
            ProcessoAluno = Util.TryGetValue(Of Integer)(rowdt("NumeroProcesso"), 0)
            ' Mid is 1-based, so this keeps at most the first 200 characters of the name.
            NomeAluno = Mid(Util.TryGetValue(Of String)(rowdt("Nome"), ""), 1, 200)
            NomeDisciplina = Util.TryGetValue(Of String)(rowdt("Disciplina"), "")
            CodModulo = Util.TryGetValue(Of String)(rowdt("CodigoModulo"), "")
            NomeModulo = Util.TryGetValue(Of String)(rowdt("NomeModulo"), "")
            Nota = Util.TryGetValue(Of Integer)(rowdt("Nota"), 0)
            ' Null was excluded above, so Date.Now is only the fallback for a value that cannot be
            ' converted; the time part is dropped before the range checks.
            DataNota = Util.TryGetValue(Of Date)(rowdt("DataNota"), Date.Now).Date
            ' Each check is independent. For example, a grade of 14 dated between items 2 and 3
            ' gives the columns "", "14", "". A date in the gap between two periods leaves all
            ' three columns empty.
            If DataNota >= LDatasPeriodos.Item(0) And DataNota <= LDatasPeriodos.Item(1) Then
                NotaPeriodo1 = CStr(Nota)
            End If
            If DataNota >= LDatasPeriodos.Item(2) And DataNota <= LDatasPeriodos.Item(3) Then
                NotaPeriodo2 = CStr(Nota)
            End If
            If DataNota >= LDatasPeriodos.Item(4) And DataNota <= LDatasPeriodos.Item(5) Then
                NotaPeriodo3 = CStr(Nota)
            End If

            ' These are this student's absences in this class and subject. The subject name is
            ' escaped because it sits inside quotes in the filter expression, while the IDs are
            ' plain integers.
            For Each rfalta As DataRow In dtFaltas.Select("PK_Turma = " & IDTurma & " AND Disciplina = '" & NomeDisciplina.EscapeToSql() & "' AND FK_Aluno = " & IDAluno & "")

                ' An absence is tied to this grade's module only through a lesson summary of the
                ' same class, subject, slot (Tempo) and module. An absence in a slot with no such
                ' summary is never counted.
                For Each rsum As DataRow In dtSumarios.Select("PK_Turma = " & IDTurma & " AND Disciplina = '" & NomeDisciplina.EscapeToSql() & "' AND Tempo = " & CInt(rfalta("Tempo")) & " AND Codigo = '" & CodModulo & "' AND Designacao = '" & NomeModulo.EscapeToSql() & "'")

                    ' The summary and the absence must fall on the same calendar day. A missing
                    ' date becomes 01/01/1900 on either side, so a row with a missing date matches
                    ' only another row whose date is missing.
                    Dim DataSum As Date = DataRows.Try(rsum, "DataSumario", #01/01/1900#).Date
                    Dim DataFalta As Date = DataRows.Try(rfalta, "DataFalta", #01/01/1900#).Date
                    If DataSum <> DataFalta Then
                        Continue For
                    End If

                    ' The key is student, class, subject, absence date, slot, module code and
                    ' module name, with the type letter appended directly after the name.
                    Dim FaltaImportada As String = IDAluno & "##" & IDTurma & "##" & NomeDisciplina & "##" & DataRows.Try(rfalta, "DataFalta", #01/01/1900#).ToShortDateString() & "##" & DataRows.Try(rfalta, "Tempo", "0") & "##" & CodModulo & "##" & NomeModulo & DataRows.Try(rfalta, "TipoFalta", "")
                    ' The same absence slot can be reached more than once, for example through two
                    ' matching summaries on one day. The key check makes each slot count at most
                    ' once per export.
                    If lImportacoes.Contains(FaltaImportada) Then
                        Continue For
                    Else
                        lImportacoes.Add(FaltaImportada)
                    End If

                    ' Only the letters "I" and "J" add to a column. Any other type letter is still
                    ' recorded in lImportacoes but counts toward neither total.
                    Select Case rfalta("TipoFalta")

                        Case "I"
                            FaltasInjust += 1
                        Case "J"
                            FaltasJust += 1

                    End Select
                Next
            Next

            ' Fields follow the header order. The two bare separators leave NotaPG1 and NotaPG2
            ' empty, and the trailing separator leaves Observacoes empty. The subject/module
            ' column is cut to 100 characters, as in "Matemática/M1/Funções".
            LstRet.Add(ProcessoAluno & Separador &
                       NomeAluno & Separador &
                       Mid(NomeDisciplina & "/" & CodModulo & "/" & NomeModulo, 1, 100) & Separador &
                       NotaPeriodo1 & Separador &
                       NotaPeriodo2 & Separador &
                       NotaPeriodo3 & Separador &
                       Separador &
                       Separador &
                       FaltasInjust & Separador &
                       FaltasJust & Separador)

        Next

        Return LstRet

    End Function

    ''' <summary>
    ''' The absences of the classes of school year AnoLetivo between DataMin and DataMax, one row per
    ''' absence slot: PK_Turma, Disciplina (the subject's full name), FK_Aluno, DataFalta, Tempo and
    ''' TipoFalta (the type's letter, "I", "J" ...).
    ''' </summary>
    Private Function GetTabelaFaltas(ByVal AnoLetivo As Integer, ByVal DataMin As Date, ByVal DataMax As Date) As DataTable
        ' Each M_TempoTipoFalta row is one slot of an absence record, and gives one result row.
        ' The subject is reached through offer, curricular distribution and matrix, and the type
        ' letter comes from D_TipoFalta.
        Dim strSQL As String = "SELECT M_Turma.PK_Turma, C_Disciplina.NomeExtenso AS Disciplina, M_Matricula.FK_Aluno, M_LinhaMatriculaFalta.DataFalta, M_TempoTipoFalta.Tempo, D_TipoFalta.Letra AS TipoFalta "
        strSQL &= "FROM M_TempoTipoFalta INNER JOIN D_TipoFalta ON M_TempoTipoFalta.Fk_TipoFalta = D_TipoFalta.PK_TipoFalta "
        strSQL &= "INNER JOIN M_LinhaMatriculaFalta ON M_TempoTipoFalta.FK_LinhaMatriculaFalta = M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta "
        strSQL &= "INNER JOIN M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula "
        strSQL &= "INNER JOIN M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula "
        strSQL &= "INNER JOIN M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno "
        strSQL &= "INNER JOIN M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular "
        strSQL &= "INNER JOIN M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        strSQL &= "INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
        strSQL &= "INNER JOIN C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        strSQL &= "INNER JOIN C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina "
        strSQL &= "WHERE (M_Turma.AnoLectivo = @AnoLetivo) AND (" & UtilService.SQLIsBetween("M_LinhaMatriculaFalta.DataFalta", DataMin, DataMax) & ")"
        Return SQL.Q(cnn, strSQL, SQL.Parameter("AnoLetivo", AnoLetivo))
    End Function

    ''' <summary>
    ''' The lesson summaries of the classes of school year AnoLetivo between DataMin and DataMax:
    ''' PK_Turma, Disciplina (full name), Tempo (the grid slot), Codigo and Designacao of the module,
    ''' and DataSumario.
    ''' </summary>
    Private Function GetTabelaSumarios(ByVal AnoLetivo As Integer, ByVal DataMin As Date, ByVal DataMax As Date) As DataTable
        ' The inner joins drop summaries that lack a lesson slot or a module distribution, so
        ' absences in those lessons never pass the summary match in GetNotasParaSIGE3.
        Dim strSQL As String = "SELECT M_Turma.PK_Turma, C_Disciplina.NomeExtenso AS Disciplina, D_AnoLectivoTempoLectivoTurma.Tempo, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, P_ProfessorSumario.DataSumario "
        strSQL &= "FROM P_ProfessorSumario INNER JOIN M_Turma ON P_ProfessorSumario.FK_Turma = M_Turma.PK_Turma "
        strSQL &= "INNER JOIN C_Disciplina ON P_ProfessorSumario.FK_Disciplina = C_Disciplina.PK_Disciplina "
        strSQL &= "INNER JOIN D_AnoLectivoTempoLectivoTurma ON P_ProfessorSumario.FK_TempoLectivo = D_AnoLectivoTempoLectivoTurma.PK_AnoLectivoTempoLectivo "
        strSQL &= "INNER JOIN M_DistribuicaoModulo ON P_ProfessorSumario.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo "
        strSQL &= "INNER JOIN C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular "
        strSQL &= "WHERE (M_Turma.AnoLectivo = @AnoLetivo) AND (" & UtilService.SQLIsBetween("P_ProfessorSumario.DataSumario", DataMin, DataMax) & ")"
        Return SQL.Q(cnn, strSQL, SQL.Parameter("AnoLetivo", AnoLetivo))
    End Function

#End Region

    ''' <summary>
    ''' Returns every class in which the student holds a registration, newest school year first.
    ''' Grouping turns the many registration lines of one registration into a single row per class
    ''' and registration.
    ''' </summary>
    Public Function GetListaTurmasAluno(ByVal FKAluno As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DALDTOs.DTOTurmas)
        Dim LstRet As New List(Of DALDTOs.DTOTurmas)
        Dim strSQL As String = ""
        Dim Util As New UtilService

        strSQL = "SELECT M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, M_Matricula.PK_Matricula, M_Turma.NumeroOfertaCurso "
        strSQL &= "FROM C_MatrizCurricular INNER JOIN "
        strSQL &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso INNER JOIN "
        strSQL &= "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular INNER JOIN "
        strSQL &= "M_OfertaTurno INNER JOIN "
        strSQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        strSQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        strSQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        ' This ON closes the group opened at 203, linking the offer chain to the curricular
        ' distribution, and through it to the course.
        strSQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma ON "
        strSQL &= "C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular "
        strSQL &= "WHERE (M_Matricula.FK_Aluno = @FKAluno) "
        strSQL &= "GROUP BY M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome, M_Matricula.PK_Matricula, M_Turma.NumeroOfertaCurso "
        strSQL &= "ORDER BY M_Turma.AnoLectivo DESC"

        Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("FKAluno", FKAluno))

        For Each rowdt As DataRow In dtRet.Rows
            Dim PKTurma As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_Turma"), 0)
            Dim FKAno As Integer = Util.TryGetValue(Of Integer)(rowdt("FK_Ano"), 0)
            Dim AnoLetivo As Integer = Util.TryGetValue(Of Integer)(rowdt("AnoLectivo"), 0)
            Dim Designacao As String = Util.TryGetValue(Of String)(rowdt("Designacao"), "")
            Dim Nome As String = Util.TryGetValue(Of String)(rowdt("Nome"), "")
            Dim PKMatricula As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_Matricula"), 0)

            Dim DescricaoAnoC As String = UtilService.GetDescricaoAnoCurricular(FKAno, AnoCurricular123)

            ' The course name is the text before the first "(". For example, "Técnico de
            ' Informática (Nível 4)" gives "Técnico de Informática". Without a "(", the whole
            ' name is used.
            Dim NomeCurso As String = Trim(Split(Nome, "(")(0))

            ' NumeroOfertaCurso falls back to 0 when missing. The zero arguments are values this
            ' query does not provide.
            LstRet.Add(New DTOTurmas(PKTurma, DescricaoAnoC, Designacao, NomeCurso, 0, 0, 0, DataRows.Try(rowdt, "NumeroOfertaCurso", 0), AnoLetivo, PKMatricula, 0, 0))

        Next

        Return LstRet
    End Function

    ''' <summary>
    ''' Lists classes of one school year whose Designacao is not empty, ordered by FK_Ano.
    ''' C_Curso.Nome is part of the grouping, so a class whose offers come from two courses appears
    ''' once per course.
    ''' </summary>
    Public Function GetListaTurmas(ByVal AnoLetivo As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DALDTOs.DTOTurmas)
        Dim LstRet As New List(Of DALDTOs.DTOTurmas)
        Dim strSQL As String = ""
        Dim Util As New UtilService

        strSQL = "SELECT M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome "
        strSQL &= "FROM M_OfertaCurricular INNER JOIN "
        strSQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        strSQL &= "C_MatrizCurricular INNER JOIN "
        strSQL &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso INNER JOIN "
        strSQL &= "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular ON "
        strSQL &= "M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular "
        strSQL &= "WHERE (M_Turma.AnoLectivo =@AnoLetivo) AND (M_Turma.Designacao <> '') "
        strSQL &= "GROUP BY M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo, M_Turma.Designacao, C_Curso.Nome "
        strSQL &= "ORDER BY M_Turma.FK_Ano"

        Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("AnoLetivo", AnoLetivo))

        For Each rowdt As DataRow In dtRet.Rows
            Dim PKTurma As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_Turma"), 0)
            Dim FKAno As Integer = Util.TryGetValue(Of Integer)(rowdt("FK_Ano"), 0)
            Dim Designacao As String = Util.TryGetValue(Of String)(rowdt("Designacao"), "")
            Dim Nome As String = Util.TryGetValue(Of String)(rowdt("Nome"), "")

            Dim DescricaoAnoC As String = UtilService.GetDescricaoAnoCurricular(FKAno, AnoCurricular123)

            ' Same rule as GetListaTurmasAluno: without a "(", the whole name is used.
            Dim NomeCurso As String = Trim(Split(Nome, "(")(0))

            ' Unlike GetListaTurmasAluno, this query selects no offer number or registration key,
            ' so both are passed as 0.
            LstRet.Add(New DTOTurmas(PKTurma, DescricaoAnoC, Designacao, NomeCurso, 0, 0, 0, 0, AnoLetivo, 0, 0, 0))

        Next

        Return LstRet
    End Function

    ''' <summary>
    ''' Returns, for each registration line of the registration, the subject name and the number of
    ''' absence slot rows of every type. Only lines with at least one absence appear, because the
    ''' joins to the absence tables are inner joins.
    ''' </summary>
    Public Function GetFaltasAluno(ByVal FKMatricula As Integer) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)
        Dim LstRet As New List(Of DTOFaltasAlunoParaSumario)
        Dim strSQL As String = ""
        Dim Util As New UtilService

        strSQL = "SELECT M_LinhaMatricula.PK_LinhaMatricula, C_Disciplina.NomeExtenso, COUNT(M_TempoTipoFalta.PK_TempoTipoFalta) AS Total "
        strSQL &= "FROM C_Disciplina INNER JOIN "
        strSQL &= "C_MatrizCurricular INNER JOIN "
        strSQL &= "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular INNER JOIN "
        strSQL &= "M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular ON "
        strSQL &= "C_Disciplina.PK_Disciplina = C_MatrizCurricular.FK_Disciplina INNER JOIN "
        strSQL &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        strSQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        strSQL &= "M_LinhaMatriculaFalta ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaFalta.FK_LinhaMatricula INNER JOIN "
        strSQL &= "M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta "
        strSQL &= "WHERE (M_LinhaMatricula.FK_Matricula = @FKMatricula) "
        ' C_MatrizCurricular.Ordem is grouped so that the ORDER BY below can use it, which keeps
        ' the subjects in matrix order.
        strSQL &= "GROUP BY M_LinhaMatricula.PK_LinhaMatricula, C_Disciplina.NomeExtenso, C_MatrizCurricular.Ordem "
        strSQL &= "HAVING (COUNT(M_TempoTipoFalta.PK_TempoTipoFalta) <> 0) "
        strSQL &= "ORDER BY C_MatrizCurricular.Ordem"

        Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("FKMatricula", FKMatricula))

        For Each rowdt As DataRow In dtRet.Rows
            Dim PKLinhaMatricula As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_LinhaMatricula"), 0)
            Dim NomeDisciplina As String = Util.TryGetValue(Of String)(rowdt("NomeExtenso"), "")
            Dim Total As Integer = Util.TryGetValue(Of Integer)(rowdt("Total"), 0)

            LstRet.Add(New DTOFaltasAlunoParaSumario(0, PKLinhaMatricula, 0, NomeDisciplina, Total, 0, 0, 0, 0, 0, 0, False))

        Next

        Return LstRet
    End Function

    ''' <summary>
    ''' For each registration line key, reads its absence record keys and passes each one to
    ''' FaltasService.ApagaFaltaAluno, together with a fixed origin text and the user, log user and
    ''' IP given. An empty list does nothing. No transaction spans the calls, so a failure part-way
    ''' leaves the earlier calls in effect.
    ''' </summary>
    Public Sub DeleteFaltasAluno(ByVal LPKSLinhaMatricula As List(Of Integer), ByVal NomeUtilizador As String, ByVal UtilizadorLOG As String, ByVal EnderecoIP As String)
        Dim strSQL As String = ""
        Dim Util As New UtilService
        Dim Faltas As New FaltasService

        For i As Integer = 0 To LPKSLinhaMatricula.Count - 1

            strSQL = "SELECT PK_LinhaMatriculaFalta "
            strSQL &= "FROM M_LinhaMatriculaFalta  "
            strSQL &= "WHERE (FK_LinhaMatricula = @FKLinhaMatricula) "

            ' This runs one query per registration line; the SQL text is the same each time and
            ' only the parameter changes.
            Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("FKLinhaMatricula", LPKSLinhaMatricula(i)))

            For Each rowdt As DataRow In dtRet.Rows

                Faltas.ApagaFaltaAluno(CInt(rowdt("PK_LinhaMatriculaFalta")), NomeUtilizador, "AUXILIO APAGAR FALTAS (PELO SITE)", UtilizadorLOG, EnderecoIP)

            Next
        Next


    End Sub

    ''' <summary>
    ''' Lists every registration line of the registration with its subject, class offer and shift
    ''' offer, in matrix order. Lines without absences are included, unlike GetFaltasAluno.
    ''' </summary>
    Public Function GetDisciplinasAluno(ByVal FKMatricula As Integer) As List(Of DALDTOs.DTODisciplinaTurmaAluno)
        Dim LstRet As New List(Of DTODisciplinaTurmaAluno)
        Dim strSQL As String = ""
        Dim Util As New UtilService

        strSQL = "SELECT M_LinhaMatricula.PK_LinhaMatricula, C_Disciplina.NomeExtenso, M_OfertaCurricular.PK_OfertaCurricular, M_OfertaTurno.PK_OfertaTurno "
        strSQL &= "FROM C_Disciplina INNER JOIN "
        strSQL &= "C_MatrizCurricular INNER JOIN "
        strSQL &= "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular INNER JOIN "
        strSQL &= "M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular ON "
        strSQL &= "C_Disciplina.PK_Disciplina = C_MatrizCurricular.FK_Disciplina INNER JOIN "
        strSQL &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        strSQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno "
        strSQL &= "WHERE (M_LinhaMatricula.FK_Matricula = @FKMatricula) "
        strSQL &= "GROUP BY M_LinhaMatricula.PK_LinhaMatricula, C_Disciplina.NomeExtenso, C_MatrizCurricular.Ordem, M_OfertaCurricular.PK_OfertaCurricular, M_OfertaTurno.PK_OfertaTurno  "
        strSQL &= "ORDER BY C_MatrizCurricular.Ordem"

        Dim dtRet As DataTable = SQL.Q(cnn, strSQL, SQL.Parameter("FKMatricula", FKMatricula))

        For Each rowdt As DataRow In dtRet.Rows
            Dim PKLinhaMatricula As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_LinhaMatricula"), 0)
            Dim NomeDisciplina As String = Util.TryGetValue(Of String)(rowdt("NomeExtenso"), "")
            Dim FKOfertaCurricular As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_OfertaCurricular"), 0)
            Dim FKOfertaTurno As Integer = Util.TryGetValue(Of Integer)(rowdt("PK_OfertaTurno"), 0)

            ' FKOfertaTurno is passed in two argument positions, and FKMatricula is the caller's
            ' value rather than a value read from the row.
            LstRet.Add(New DTODisciplinaTurmaAluno(FKMatricula, PKLinhaMatricula, 0, NomeDisciplina, 0, FKOfertaTurno, FKOfertaCurricular, 0, "", "", FKOfertaTurno, 0))

        Next

        Return LstRet
    End Function

    ''' <summary>
    ''' Each key of DictOF is an old offer key and its value is the new one; every pair is passed to
    ''' CorrigeModulos in the dictionary's enumeration order. An empty dictionary does nothing.
    ''' </summary>
    Public Sub RetificaModulosFaltamAlunos(ByVal DictOF As Dictionary(Of Integer, Integer))
        For Each AntigaOF As Integer In DictOF.Keys()
            Dim NovoOF As Integer = DictOF.Item(AntigaOF)
            CorrigeModulos(AntigaOF, NovoOF)
        Next
    End Sub

End Class
End Namespace
