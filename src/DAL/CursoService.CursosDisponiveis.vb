' Builds lists of offered courses and their disciplines for a school and school year, using
' SubSonic queries over Turma, OfertaCurricular, DistribuicaoCurricular, MatrizCurricular and
' Curso, and returns them as DTO lists or DataTables. The four-argument PreencheCursosDisponiveis
' groups the offers by course offer number and, for each one, runs a second query that fills year
' labels and turma keys for ordinals 10, 11 and 12. PreencheCursosDisponiveisDataTable flattens
' that list into rows. PreencheDisciplinasCursoDisponivel takes three turma keys, such as the
' PK_Turma1..3 those DTOs carry, and reads per-year hours for each discipline;
' PreencheDisciplinasCursoDisponivelDataTable flattens that result.
Imports SubSonic
Imports System.Collections.Generic
Imports System.Linq
Imports System.ServiceModel
Imports System.Data
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports System.Runtime.CompilerServices


Namespace DAL
    Partial Public Class CursoService

        ''' <summary>
        ''' Lists each course that has classes with offers at the school in the school year.
        ''' Grouping on both key and name makes the GroupBy act as a distinct. Only the name and
        ''' course key are filled, and every other DTO field is "" or 0.
        ''' </summary>
        Public Function PreencheCursosDisponiveis(ByVal AnoLectivo As Integer, ByVal IDEscola As Integer) As List(Of DALDTOs.DTOCursosOferecidos)

            Dim _ListaOfertasCurso As New List(Of DALDTOs.DTOCursosOferecidos)
            ' The inner-join chain runs Turma to OfertaCurricular to DistribuicaoCurricular to
            ' MatrizCurricular to Curso, so a course appears only if at least one turma of that
            ' school year has a curricular offer at the school. Courses with no offers produce no
            ' row.
            Dim ds As DataSet = DB.Select(New Aggregate(Curso.Pk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy), New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy)).From(Turma.Schema) _
                             .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                             .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                             .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                             .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                             .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                             .And(OfertaCurricular.Fk_EscolaColumn).IsEqualTo(IDEscola) _
                             .OrderAsc(Curso.Columns.Nome) _
                             .ExecuteDataSet()

            ' The DTO is built positionally: the name goes first and the course key fifth, and all
            ' year, turma and text slots get "" or 0. A missing name or key becomes "" or 0
            ' through Try instead of throwing.
            For Each row As DataRow In ds.Tables(0).Rows
                _ListaOfertasCurso.Add(New DALDTOs.DTOCursosOferecidos(row.Try(Of String)("NomeCurso", ""), "", "", "", row.Try("PK_Curso", 0), 0, "", 0, "", 0, ""))
            Next
            Return _ListaOfertasCurso

        End Function

        ''' <summary>
        ''' Returns one DTO per course offer number at the school that belongs to a course in the
        ''' given teaching system, with turma keys and labels for ordinals 10, 11 and 12.
        ''' AnoCurricular123 is passed on to UtilService.GetDescricaoAnoCurricular to choose the
        ''' label style.
        ''' </summary>
        Public Function PreencheCursosDisponiveis(AnoLectivo As Integer, IDEscola As Integer, SistemaEnsino As Integer, AnoCurricular123 As Boolean) As List(Of DALDTOs.DTOCursosOferecidos)

            Dim _ListaOfertasCurso As New List(Of DALDTOs.DTOCursosOferecidos)
            ' The SQL filters only on school year and teaching system. The school is included in
            ' the grouping instead of the Where, so each row is one (offer number, course, year,
            ' school, system) combination, and the school is filtered in memory just below with
            ' DataTable.Select. Rows are ordered by course name, and that order carries into the
            ' result.
            Dim ds As DataSet = DB.Select(
                New Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.GroupBy),
                New Aggregate(Curso.Pk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy),
                New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy),
                New Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy),
                New Aggregate(OfertaCurricular.Fk_EscolaColumn, "Escola", AggregateFunction.GroupBy),
                New Aggregate(Curso.Fk_SistemaEnsinoColumn, AggregateFunction.GroupBy)) _
                .From(Turma.Schema) _
                .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                .And(Curso.Columns.Fk_SistemaEnsino).IsEqualTo(SistemaEnsino).OrderAsc(Curso.Columns.Nome) _
                .ExecuteDataSet()

            'Apenas retiramos o que nao tem ofertas para a escola, pois tem o sistema util
            Dim rows() As DataRow = ds.Tables(0).Select("Escola = " & IDEscola)

            ' The filtered array is walked by index; when no row matches the school the loop does
            ' not run and an empty list is returned.
            Dim i As Integer = 0
            Do Until i = rows.Length
                Dim row As DataRow = rows(i)

                ' These are reset on every pass, so a year with no turma keeps "" and 0 rather
                ' than a value from the previous offer.
                Dim NomeCurso As String = "", PK_Curso As Integer = 0
                Dim Ano1 As String = "", Ano2 As String = "", Ano3 As String = ""
                Dim PK_Turma1 As Integer = 0, PK_Turma2 As Integer = 0, PK_Turma3 As Integer = 0

                ' These two reads convert without Try, unlike the offer number, so a DBNull name
                ' or key fails the conversion.
                NomeCurso = row.Item("NomeCurso") : PK_Curso = row.Item("PK_Curso")
                ' A missing offer number becomes 0, and the query below then looks for turmas
                ' whose NumeroOfertaCurso is 0.
                Dim NumeroOfertaCurso = row.Try("Oferta", 0)
                ' The display name is the trimmed text before the first "(", e.g. "Informática
                ' (Nível 4)" gives "Informática". A name without "(" is kept whole.
                Dim NomeCursoLimpo As String = Trim(Split(NomeCurso, "(")(0))

                Dim DesignacaoTurma As String = ""
                Dim Ano1Texto As String = ""
                Dim Ano2Texto As String = ""
                Dim Ano3Texto As String = ""

                ' Finds every turma that shares this offer number, with no filter on school or
                ' school year, so turmas of the same offer from later school years are also found.
                ' Rows come sorted by OrdemNoNivel, which places ordinal 10 before 11 before 12.
                Dim ds2 As DataSet = DB.Select(
                                    Turma.Columns.AnoLectivo,
                                    Turma.Columns.Pk_Turma, NomeAnoEscolar.Columns.OrdemNoNivel, Turma.Columns.Designacao) _
                                    .From(Turma.Schema) _
                                    .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                                    .OrderAsc(NomeAnoEscolar.Columns.OrdemNoNivel) _
                                    .ExecuteDataSet()

                ' When several turmas share the same ordinal, the last one read overwrites the
                ' earlier values for that year.
                For Each row2 As DataRow In ds2.Tables(0).Rows
                    ' The designation is read before the Select Case for every row, including rows
                    ' with an ordinal outside 10 to 12, but it is only used inside the three
                    ' cases.
                    DesignacaoTurma = row2.Try(Of String)("Designacao", "")
                    ' Ordinals 10, 11 and 12 fill the first, second and third year slots; any
                    ' other ordinal is ignored.
                    Select Case CInt(row2.Item(NomeAnoEscolar.Columns.OrdemNoNivel))
                        Case 10
                            ' The label is the school year, a slash, then the third and fourth
                            ' characters of the following year; for example, a value of 1234 gives
                            ' "1234/35". The column is read with two spellings, which works
                            ' because DataRow column lookup by name ignores case.
                            Ano1 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma1 = row2.Item(Turma.Columns.Pk_Turma)
                            ' The text is the curricular year description followed by a space and
                            ' the turma designation, so an empty designation leaves a trailing
                            ' space.
                            Ano1Texto = UtilService.GetDescricaoAnoCurricular(Ano._10ºAno, AnoCurricular123) & " " & DesignacaoTurma
                        Case 11
                            Ano2 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma2 = row2.Item(Turma.Columns.Pk_Turma)
                            Ano2Texto = UtilService.GetDescricaoAnoCurricular(Ano._11ºAno, AnoCurricular123) & " " & DesignacaoTurma
                        Case 12
                            Ano3 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma3 = row2.Item(Turma.Columns.Pk_Turma)
                            Ano3Texto = UtilService.GetDescricaoAnoCurricular(Ano._12ºAno, AnoCurricular123) & " " & DesignacaoTurma
                    End Select
                Next

                ' Constructor order is name, three year labels, course key, then the turma key and
                ' text pairs for each year; the cleaned name is passed, not the raw one.
                Dim NovaLinha As New DALDTOs.DTOCursosOferecidos(NomeCursoLimpo, Ano1, Ano2, Ano3, PK_Curso, PK_Turma1, Ano1Texto, PK_Turma2, Ano2Texto, PK_Turma3, Ano3Texto)
                ' Only this overload records the offer number on the DTO; the others leave it at
                ' its default.
                NovaLinha.NumeroOfertaCurso = NumeroOfertaCurso
                _ListaOfertasCurso.Add(NovaLinha)
                i = i + 1
            Loop

            Return _ListaOfertasCurso

        End Function

        ''' <summary>
        ''' Same shape as the school overload, but the starting rows are restricted to the single
        ''' turma FKTurma instead of a school year, school and teaching system.
        ''' </summary>
        Public Function PreencheCursosDisponiveis(FKTurma As Integer, AnoCurricular123 As Boolean) As List(Of DALDTOs.DTOCursosOferecidos)
            Dim _ListaOfertasCurso As New List(Of DALDTOs.DTOCursosOferecidos)

            ' The grouping columns match the school overload, but the only filter is the turma key
            ' and no school filter follows, so every grouped row for that turma becomes a DTO. A
            ' turma with no curricular offers gives an empty list.
            Dim ds As DataSet = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.GroupBy), New Aggregate(Curso.Pk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy), New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_EscolaColumn, "Escola", AggregateFunction.GroupBy), New Aggregate(Curso.Fk_SistemaEnsinoColumn, AggregateFunction.GroupBy)) _
                         .From(Turma.Schema) _
                         .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                         .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                         .Where(Turma.Columns.Pk_Turma).IsEqualTo(FKTurma) _
                         .OrderAsc(Curso.Columns.Nome) _
                         .ExecuteDataSet()

            For Each row As DataRow In ds.Tables(0).Rows

                Dim NomeCurso As String = "", PK_Curso As Integer = 0
                Dim Ano1 As String = "", Ano2 As String = "", Ano3 As String = ""
                Dim PK_Turma1 As Integer = 0, PK_Turma2 As Integer = 0, PK_Turma3 As Integer = 0

                NomeCurso = row.Item("NomeCurso") : PK_Curso = row.Item("PK_Curso")
                ' This is the same cut as in the school overload, so a name without "(" is kept
                ' whole here too.
                Dim NomeCursoLimpo As String = Trim(Split(NomeCurso, "(")(0))

                Dim DesignacaoTurma As String = ""
                Dim Ano1Texto As String = ""
                Dim Ano2Texto As String = ""
                Dim Ano3Texto As String = ""

                ' The offer number is passed through Try with 0 as the fallback, directly in the
                ' Where clause, rather than being stored in a local first.
                Dim ds2 As DataSet = DB.Select(Turma.Columns.AnoLectivo, Turma.Columns.Pk_Turma, NomeAnoEscolar.Columns.OrdemNoNivel, Turma.Columns.Designacao) _
                    .From(Turma.Schema) _
                    .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(row.Try("Oferta", 0)) _
                    .OrderAsc(NomeAnoEscolar.Columns.OrdemNoNivel) _
                    .ExecuteDataSet()

                ' Works the same way as the school overload: rows are sorted by ordinal, the last
                ' turma for each ordinal wins, and ordinals outside 10 to 12 are ignored.
                For Each row2 As DataRow In ds2.Tables(0).Rows
                    DesignacaoTurma = row2.Try(Of String)("Designacao", "")
                    Select Case CInt(row2.Item(NomeAnoEscolar.Columns.OrdemNoNivel))
                        Case 10
                            Ano1 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma1 = row2.Item(Turma.Columns.Pk_Turma)
                            Ano1Texto = UtilService.GetDescricaoAnoCurricular(Ano._10ºAno, AnoCurricular123) & " " & DesignacaoTurma
                        Case 11
                            Ano2 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma2 = row2.Item(Turma.Columns.Pk_Turma)
                            Ano2Texto = UtilService.GetDescricaoAnoCurricular(Ano._11ºAno, AnoCurricular123) & " " & DesignacaoTurma
                        Case 12
                            Ano3 = CStr(row2.Item("AnoLectivo")) & "/" & Mid(CStr(CInt(row2.Item("Anolectivo")) + 1), 3, 2)
                            PK_Turma3 = row2.Item(Turma.Columns.Pk_Turma)
                            Ano3Texto = UtilService.GetDescricaoAnoCurricular(Ano._12ºAno, AnoCurricular123) & " " & DesignacaoTurma
                    End Select
                Next
                ' The DTO is added without setting NumeroOfertaCurso, unlike the school overload.
                _ListaOfertasCurso.Add(New DALDTOs.DTOCursosOferecidos(NomeCursoLimpo, Ano1, Ano2, Ano3, PK_Curso, PK_Turma1, Ano1Texto, PK_Turma2, Ano2Texto, PK_Turma3, Ano3Texto))
            Next
            Return _ListaOfertasCurso
        End Function

        ''' <summary>
        ''' Flattens the school overload into a table for binding; the offer number and the year
        ''' labels Ano1 to Ano3 are not copied, only the texts and keys.
        ''' </summary>
        Public Function PreencheCursosDisponiveisDataTable(AnoLectivo As Integer, IDEscola As Integer, SistemaEnsino As Integer, AnoCurricular123 As Boolean) As DataTable

            Dim dt As New DataTable
            dt.Columns.Add("Nome", GetType(String))
            dt.Columns.Add("Ano1Texto", GetType(String))
            dt.Columns.Add("Ano2Texto", GetType(String))
            dt.Columns.Add("Ano3Texto", GetType(String))
            dt.Columns.Add("FK_Curso", GetType(Integer))
            dt.Columns.Add("PK_Turma1", GetType(Integer))
            dt.Columns.Add("PK_Turma2", GetType(Integer))
            dt.Columns.Add("PK_Turma3", GetType(Integer))
            ' Committing the empty schema first, and then each added row, leaves every row
            ' Unchanged, so the table reports no pending changes to a consumer.
            dt.AcceptChanges()

            Dim Ofertas As List(Of DALDTOs.DTOCursosOferecidos) = PreencheCursosDisponiveis(AnoLectivo, IDEscola, SistemaEnsino, AnoCurricular123)
            For Each OfertaCurso In Ofertas
                ' Values are added by position, so their order must match the column order
                ' declared above: name, three texts, course key, three turma keys.
                dt.Rows.Add(OfertaCurso.Nome, OfertaCurso.Ano1Texto, OfertaCurso.Ano2Texto, OfertaCurso.Ano3Texto, OfertaCurso.FK_Curso, OfertaCurso.PK_Turma1, OfertaCurso.PK_Turma2, OfertaCurso.PK_Turma3)
                dt.AcceptChanges()
            Next
            Return dt

        End Function

        ''' <summary>
        ''' Returns course key and name pairs for the school, school year and teaching system,
        ''' optionally limited to turmas of one school-year designation passed in Ano. Because the
        ''' grouping includes offer number and year, the same course can appear in several rows.
        ''' </summary>
        Public Function DaCursosDisponiveisAnoLectivo(AnoLectivo As Integer, Ano As String, IDEscola As Integer, SistemaEnsino As Integer) As DataTable
            Dim dt As New DataTable
            Dim ds As New DataSet

            dt.Columns.Add("IDCurso", GetType(Integer))
            dt.Columns.Add("NomeCurso", GetType(String))
            dt.AcceptChanges()
            ' Adds Turma.Fk_Ano as FKAno to the grouping and joins NomeAnoEscolar, which also
            ' drops turmas whose year reference has no NomeAnoEscolar row.
            ds = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.GroupBy), New Aggregate(Curso.Pk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy), New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_EscolaColumn, "Escola", AggregateFunction.GroupBy), New Aggregate(Curso.Fk_SistemaEnsinoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, "FKAno", AggregateFunction.GroupBy)) _
                             .From(Turma.Schema) _
                             .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                             .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                             .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                             .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                             .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                             .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                             .And(Curso.Columns.Fk_SistemaEnsino).IsEqualTo(SistemaEnsino) _
                             .OrderAsc(Curso.Columns.Nome) _
                             .ExecuteDataSet()

            ' An empty Ano skips the year filter, so every row for the school is kept.
            If Ano <> "" Then
                ' The year record is looked up by its designation text, and its key is compared to
                ' FKAno below.
                Dim ano2 As New NomeAnoEscolar(NomeAnoEscolar.Columns.Designacao, Ano)
                Dim AnoEscolares As Integer = ano2.Pk_NomeAnoEscolar
                'Apenas retiramos o que nao tem ofertas para a escola, pois tem o sistema util
                Dim rows() As DataRow = ds.Tables(0).Select("Escola = " & IDEscola & " AND FKAno <> " & AnoEscolares & " ")
                ' Deletes the rows for this school whose year differs from the requested one,
                ' leaving only the matching year for the school; rows from other schools are
                ' dropped anyway by the Select further down.
                Dim i As Integer = 0
                Do Until i = rows.Length
                    Dim row As DataRow = rows(i)
                    row.Delete()
                    i = i + 1
                Loop
                ' Committing the deletions removes those rows from the table before the school
                ' filter below runs.
                ds.AcceptChanges()
            End If
            'Apenas retiramos o que nao tem ofertas para a escola, pois tem o sistema util
            Dim rows2() As DataRow = ds.Tables(0).Select("Escola = " & IDEscola)
            ' Each remaining school row becomes one output row; the course key and name are
            ' converted directly, so a DBNull in either fails the conversion.
            For Each row2 As DataRow In rows2
                dt.Rows.Add(CInt(row2.Item("PK_Curso")), CStr(row2.Item("NomeCurso")))
                dt.AcceptChanges()
            Next

            Return dt
        End Function

        ''' <summary>
        ''' The list of disciplines comes only from IDTurma1's offers. IDTurma2 and IDTurma3 are
        ''' used only to look up the hours for years 2 and 3, so a discipline offered only in those
        ''' turmas is not listed.
        ''' </summary>
        Public Function PreencheDisciplinasCursoDisponivel(IDTurma1 As Integer, IDTurma2 As Integer, IDTurma3 As Integer) As List(Of DALDTOs.DTODisciplinasCurso)

            Dim ds As New DataSet
            Dim _ListaDisciplinas As New List(Of DALDTOs.DTODisciplinasCurso)

            ' Grouping on all selected columns, including the turma key, gives one row per
            ' distinct discipline and matrix entry for the turma. The rows are ordered by the
            ' offer's Ordem and then by the discipline key.
            ds = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), New Aggregate(Disciplina.NomeExtensoColumn, "Nome", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.OrdemColumn, "Ordem", AggregateFunction.GroupBy), New Aggregate(DistribuicaoCurricular.Fk_MatrizCurricularColumn, "IDMatrizCurricular", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.CargaHorariaTotalColumn, "CargaHoraria", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn, "IDGrupoOpcaoDisciplinar", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), New Aggregate(Disciplina.CodigoInternoDiscipExtraColumn, "CodDisc", AggregateFunction.GroupBy)) _
                                  .From(OfertaCurricular.Schema) _
                                  .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                  .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                                  .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                                  .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma1) _
                                  .OrderAsc(OfertaCurricular.Columns.Ordem) _
                                  .OrderAsc(Disciplina.Columns.Pk_Disciplina) _
                                  .ExecuteDataSet()

            ' The three hour values are reset for every discipline, so a year with no matching
            ' offer contributes 0.
            For Each row As DataRow In ds.Tables(0).Rows
                Dim Horas1Ano As Double = 0
                Dim Horas2Ano As Double = 0
                Dim Horas3Ano As Double = 0
                ' Position i pairs each turma with DistribuicaoCurricular.Ano = i: turma 1 with
                ' year 1, turma 2 with year 2, turma 3 with year 3. A turma key of 0 simply finds
                ' no rows.
                For i As Integer = 1 To 3
                    Dim Turma As Integer = 0
                    Select Case i
                        Case 1
                            Turma = IDTurma1
                        Case 2
                            Turma = IDTurma2
                        Case 3
                            Turma = IDTurma3
                    End Select
                    ' Runs one query per discipline per year, so one discipline costs three extra
                    ' round trips to the database.
                    Dim ds2 As DataSet = DB.Select(OfertaCurricular.Columns.CargaHoraria) _
                                    .From(OfertaCurricular.Schema) _
                                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                    .Where(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).IsEqualTo(row.Item("IDMatrizCurricular")) _
                                    .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(Turma) _
                                    .And(DistribuicaoCurricular.Columns.Ano).IsEqualTo(i) _
                                    .ExecuteDataSet

                    For Each row2 As DataRow In ds2.Tables(0).Rows
                        ' Null hours are skipped, and if several offers match, the last non-null
                        ' value wins; the values are not summed.
                        If row2.Item(OfertaCurricular.Columns.CargaHoraria) IsNot DBNull.Value Then
                            Select Case i
                                Case 1
                                    Horas1Ano = row2.Item(OfertaCurricular.Columns.CargaHoraria)
                                Case 2
                                    Horas2Ano = row2.Item(OfertaCurricular.Columns.CargaHoraria)
                                Case 3
                                    Horas3Ano = row2.Item(OfertaCurricular.Columns.CargaHoraria)
                            End Select
                        End If
                    Next
                Next


                ' Both values stay 0 and "" unless the condition below holds.
                Dim IDComponente As Integer = 0
                Dim NomeComponente As String = ""
                If row.Item("IDComponenteFormacao") IsNot DBNull.Value Then
                    ' The component is kept only when its ID is exactly 14 and the row also has a
                    ' disciplinary option group; any other component, or 14 without a group, is
                    ' reported as none.
                    If CInt(row.Item("IDComponenteFormacao")) = 14 And row.Item("IDGrupoOpcaoDisciplinar") IsNot DBNull.Value Then
                        IDComponente = CInt(row.Item("IDComponenteFormacao"))
                        NomeComponente = "F. Técnica"
                    End If
                End If

                ' A missing code becomes "" instead of throwing.
                Dim CodigoDisciplina As String = row.Try(Of String)("CodDisc", "")
                ' The total is the sum of the three per-year values, for example 100 + 80 + 0
                ' gives 180; the matrix's total load is passed separately as the fixed hours, and
                ' "+" fills the modules slot.
                _ListaDisciplinas.Add(New DALDTOs.DTODisciplinasCurso(CInt(row.Item("IDMatrizCurricular")), CInt(row.Item("IDDisciplina")), CStr(row.Item("Nome")), CDbl(row.Item("CargaHoraria")), CInt(row.Item("Ordem")), Horas1Ano, Horas2Ano, Horas3Ano, Horas1Ano + Horas2Ano + Horas3Ano, "+", IDComponente, NomeComponente, CodigoDisciplina))
            Next

            Return _ListaDisciplinas
        End Function

        ''' <summary>
        ''' Turns the discipline DTO list into a table for binding; it makes no query, and an empty
        ''' list yields a table with only the columns.
        ''' </summary>
        Public Function PreencheDisciplinasCursoDisponivelDataTable(Lista As List(Of DALDTOs.DTODisciplinasCurso)) As Data.DataTable
            Dim dt = New DataTable
            dt.Columns.Add("IDMatrizCurricular", GetType(Integer))
            dt.Columns.Add("Fk_Disciplina", GetType(Integer))
            ' The name column uses the table's NomeExtenso column name rather than a literal, so
            ' the table's column name follows the Disciplina schema.
            dt.Columns.Add(Disciplina.Columns.NomeExtenso, GetType(String))
            dt.Columns.Add("HorasFixas", GetType(Double))
            dt.Columns.Add("Ordem", GetType(Integer))
            dt.Columns.Add("Horas1Ano", GetType(Double))
            dt.Columns.Add("Horas2Ano", GetType(Double))
            dt.Columns.Add("Horas3Ano", GetType(Double))
            dt.Columns.Add("HorasTotal", GetType(Double))
            dt.Columns.Add("Modulos", GetType(String))
            dt.AcceptChanges()

            For Each Disciplina In Lista
                Dim NomeDisciplinaComponente = Disciplina.NomeExtenso

                ' A discipline with a component gets it appended after " - ", for example a name
                ' followed by " - F. Técnica"; without one the name is kept as is.
                If Disciplina.Componente_Formacao <> "" Then
                    NomeDisciplinaComponente += " - " & Disciplina.Componente_Formacao
                End If

                ' Values are positional and follow the column order above; the component ID is not
                ' carried into the table.
                dt.Rows.Add(Disciplina.IDMatrizCurricular, Disciplina.Fk_Disciplina, NomeDisciplinaComponente, Disciplina.HorasFixas, Disciplina.Ordem, Disciplina.Horas1Ano, Disciplina.Horas2Ano, Disciplina.Horas3Ano, Disciplina.HorasTotal, Disciplina.Modulos)
                dt.AcceptChanges()
            Next

            Return dt
        End Function

        ''' <summary>
        ''' Returns the number of joined rows, not a flag: the rows are the course's turmas in the
        ''' given school year whose year designation is 10 and whose curricular offers belong to the
        ''' school. Zero means none was found, and a turma with several offers at the school is
        ''' counted once per offer.
        ''' </summary>
        Public Function VerificaNovoCursoDisponivelJaExiste(PK_Curso As Integer, AnoInicio As Integer, IDEscola As Integer) As Integer
            'Aqui temos de ir buscar o Numero da Oferta do Curso com a Escola, e ver se existe no Novo Institucional
            Return DB.Select(Turma.Columns.Pk_Turma) _
                .From(Turma.Schema) _
                .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                .Where(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(PK_Curso) _
                .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoInicio) _
                .And(Turma.Columns.Fk_Ano).In(DB.Select(NomeAnoEscolar.Columns.Pk_NomeAnoEscolar) _
                                            .From(NomeAnoEscolar.Schema) _
                                            .Where(NomeAnoEscolar.Columns.Designacao).IsEqualTo(10)) _
                .And(OfertaCurricular.Columns.Pk_OfertaCurricular).In(DB.Select(OfertaCurricular.Columns.Pk_OfertaCurricular) _
                                     .From(OfertaCurricular.Schema) _
                                     .Where(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola)) _
                .GetRecordCount()
        End Function

    End Class
End Namespace
