' Computes teaching-hour totals per professor, class, subject and curricular offer, and resolves
' module distribution keys and module grades, all by reading the curricular distribution tables.
' Hour totals come from one of two SQL queries: actual summary time in a date range, or planned
' module load converted from lesson periods. The query rows are then folded in memory into a
' DataTable, skipping modules that ModuloNaoLecionadoService reports as blocked, and optionally
' merging FCTService hours. The module key lookup falls back from the module id, to the module
' code, to the module designation. The other methods load a single record and read it, or update
' and save one, and log the changes. No state is kept between calls; each method builds its own
' tables and dictionaries.
Imports BriteRix.DALDTOs
Imports GalmelioServices
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic

Namespace DAL
Partial Public Class ModuloServiceNew

    ''' <summary>
    ''' Returns one row per professor, offer, class, formation component and subject, with Horas
    ''' being the sum of that combination's unblocked module hours. When MostrarModulos is set,
    ''' Modulos holds a per-module breakdown. Only professors that are keys of ListaFKProfessores
    ''' are queried, and their dictionary values become the Professor column.
    ''' </summary>
    Public Function GetTotalHorasDocentesDistribServico(FKEscola As Integer, AnoLetivo As Integer, ListaFKProfessores As Dictionary(Of Integer, String), AnoCurricular123 As Boolean, MostrarModulos As Boolean, HorasLecionadas As Boolean, DataInicio As Date, DataFim As Date, IncluirSumariosFCT As Boolean) As DataTable

        Dim TotalHoras As New DataTable

        ' The column order matters because Rows.Add below passes values by position, both for
        ' regular rows and for appended FCT rows.
        TotalHoras.Columns.Add("Disciplina", GetType(String))
        TotalHoras.Columns.Add("Professor", GetType(String))
        TotalHoras.Columns.Add("Turma", GetType(String))
        TotalHoras.Columns.Add("Horas", GetType(Double))
        TotalHoras.Columns.Add("IDProfessor", GetType(Integer))
        TotalHoras.Columns.Add("IDOfertaCurricular", GetType(Integer))
        TotalHoras.Columns.Add("IDDisciplina", GetType(Integer))
        TotalHoras.Columns.Add("IDCompFormTec", GetType(Integer))
        TotalHoras.Columns.Add("IDTurma", GetType(Integer))
        ' Holds a .NET list object rather than a database value. Appended FCT rows store Nothing
        ' here.
        TotalHoras.Columns.Add("Modulos", GetType(List(Of Tuple(Of String, Double))))
        TotalHoras.AcceptChanges()


        ' With no professors, the empty but fully shaped table is returned, so the IN list is
        ' never built empty.
        If ListaFKProfessores.Count = 0 Then Return TotalHoras

        Dim ListaIDsProfessores As List(Of Integer) = ListaFKProfessores.Keys.ToList

        Dim QueryString As String = ""

        ' Actual taught hours: each summary's length is taken in minutes, summed per group and
        ' divided by 60.0. For example, summaries of 09:00–10:30 and 14:00–14:50 give 140 minutes,
        ' or about 2.33 hours after rounding below.
        If HorasLecionadas Then

            QueryString = "SELECT " & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", "
            QueryString += DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", CAST(SUM(DATEDIFF(Minute, " & ProfessorSumario.HoraInicioColumn.QualifiedName & ", " & ProfessorSumario.HoraFimColumn.QualifiedName & ")) / 60.0 AS FLOAT) AS CargaHoraria, " & Turma.Pk_TurmaColumn.QualifiedName & ", "
            QueryString += MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", "
            QueryString += ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " AS NomeModulo "
            QueryString += "FROM " & Tables.OfertaCurricular & " INNER JOIN "
            QueryString += Tables.DistribuicaoModulo & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.ProfessorSumario & " ON " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " AND "
            QueryString += MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " AND " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
            ' Both dates are truncated to midnight before being passed to
            ' UtilService.SQLIsBetween, so the time of day in the arguments has no effect.
            QueryString += "WHERE (" & OfertaCurricular.Fk_EscolaColumn.QualifiedName & " = @FKEscola) AND (" & Turma.AnoLectivoColumn.QualifiedName & " = @AnoLetivo) AND (" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaIDsProfessores, "") & ") AND (" & UtilService.SQLIsBetween(ProfessorSumario.DataSumarioColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
            ' Grouping includes the module id, so each result row is one module's summed summary
            ' time for a professor, class, subject and offer.
            QueryString += "GROUP BY " & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", "
            QueryString += DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & ", " & Turma.Pk_TurmaColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", "
            QueryString += ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " "
            QueryString += "ORDER BY " & Turma.Fk_AnoColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & " "

        Else

            ' Planned hours: the module's load in lesson periods is converted using the school's
            ' minutes per period for the year. For example, 30 periods of 50 minutes give 1500 /
            ' 60 = 25 hours.
            Dim MinutosPorAula As Integer = (New UtilService).Get_NumMinutosTempoLectivo(FKEscola, AnoLetivo)

            QueryString = "SELECT " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", "
            QueryString += "((" & DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & " * " & MinutosPorAula.ToString & ") / 60) AS " & DistribuicaoModulo.Columns.CargaHoraria & ", " & Turma.Pk_TurmaColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " AS NomeModulo "
            ' Professors are linked to an offer through their shift assignment rather than through
            ' summaries. The module table is outer-joined, so a distribution without a matching
            ' module row is still returned.
            QueryString += "FROM " & Tables.ProfessorTurno & " INNER JOIN "
            QueryString += Tables.OfertaTurno & " ON " & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.DistribuicaoModulo & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " INNER JOIN "
            QueryString += Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " LEFT OUTER JOIN "
            QueryString += Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
            QueryString += "WHERE (" & OfertaCurricular.Fk_EscolaColumn.QualifiedName & " = @FKEscola) AND (" & Turma.AnoLectivoColumn.QualifiedName & " =  @AnoLetivo) "
            QueryString += "GROUP BY " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", "
            QueryString += DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & ", " & Turma.Pk_TurmaColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", "
            QueryString += ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " "
            ' These filters are applied after grouping. Distributions with zero periods are
            ' dropped, and only the requested professors are kept.
            QueryString += "HAVING (" & DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & " > 0) AND (" & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaIDsProfessores, "") & ") "
            QueryString += "ORDER BY " & Turma.Fk_AnoColumn.QualifiedName & ", " & OfertaCurricular.OrdemColumn.QualifiedName & " "

        End If

        ' Only school and year are bound as parameters. The professor IN list and the date range
        ' are already inlined into the SQL text by the UtilService helpers.
        Dim DTQuery As DataTable = SQL.Q(BdItem.Principal, QueryString,
                                         Parameter("AnoLetivo", AnoLetivo),
                                         Parameter("FKEscola", FKEscola))

        ' Caches class id to its display label (curricular year description plus class
        ' designation), so the label is built once per class and can be reused for appended FCT
        ' rows.
        Dim ListaIDTurma123 As New Dictionary(Of Integer, String)

        ' Key is professor##subject##class##offer and the value is the list of blocked module ids.
        ' The service is called at most once per key.
        Dim LModulosJaBloqueadosLecionados As New Dictionary(Of String, List(Of Integer))

        ' Item1 is the class id, Item2 the professor id and Item3 the hours, as read by the FCT
        ' merge below.
        Dim LTotalHorasDadasFCTProfessor As New List(Of Tuple(Of Integer, Integer, Double))

        If IncluirSumariosFCT Then
            ' Classes are taken from the query result, so FCT hours are fetched only for classes
            ' that have at least one query row.
            Dim ListaTurmas As List(Of Integer) = DTQuery.ColumnAsList("PK_Turma").Distinct.ToList
            LTotalHorasDadasFCTProfessor = (New FCTService).DaTotalHorasDadasFCTProfessor(ListaTurmas, DataInicio, DataFim)
        End If

        ' Professors are processed in dictionary key order, and each professor's rows are sorted
        ' by curricular year and then offer order.
        For Each IDProfessor As Integer In ListaIDsProfessores

            Dim LinhasQuery() As DataRow = DTQuery.Select("FK_Professor = " & IDProfessor & "", "FK_Ano, Ordem")

            For i As Integer = 0 To LinhasQuery.Length - 1

                Dim LinhaQuery As DataRow = LinhasQuery(i)

                Dim IDDisciplina As Integer = LinhaQuery.Try("PK_Disciplina", 0)
                Dim IDTurma As Integer = LinhaQuery.Try("PK_Turma", 0)
                Dim IDOfertaCurricular As Integer = LinhaQuery.Try("PK_OfertaCurricular", 0)
                Dim IDCompFormTec As Integer = LinhaQuery.Try("FK_ComponenteFormacao", 0)
                ' Each module's hours are rounded to two decimals before being added, so totals
                ' are sums of rounded values.
                Dim CargaHoraria As Double = UtilService.Arredonda(LinhaQuery.Try("CargaHoraria", 0.0), 2)
                Dim FKModuloCurricular As Integer = LinhaQuery.Try("FK_ModuloCurricular", 0)

                Dim KeyLT As String = IDProfessor & "##" & IDDisciplina & "##" & IDTurma & "##" & IDOfertaCurricular

                ' The blocked list is fetched the first time a combination is seen and reused for
                ' all its module rows.
                If Not LModulosJaBloqueadosLecionados.ContainsKey(KeyLT) Then LModulosJaBloqueadosLecionados.Add(KeyLT, (New ModuloNaoLecionadoService).GetListaModulosBloqueados(IDTurma, IDDisciplina, IDCompFormTec, IDProfessor, 0))

                ' A blocked module adds no hours, and it cannot create the combination's row
                ' either.
                If LModulosJaBloqueadosLecionados.ContainsKey(KeyLT) AndAlso LModulosJaBloqueadosLecionados(KeyLT).Contains(FKModuloCurricular) Then Continue For

                ' Looks for an aggregate row already created for this combination. It matches on
                ' the component as well, which is not part of KeyLT.
                Dim ListaDatatableRUN As DataRow() = TotalHoras.Select("IDProfessor = " & IDProfessor & " AND IDOfertaCurricular = " & IDOfertaCurricular & " AND IDTurma = " & IDTurma & " AND IDCompFormTec = " & IDCompFormTec & " AND IDDisciplina = " & IDDisciplina & "")

                ' The first unblocked module of a combination creates the row; later modules only
                ' add to its Horas.
                If ListaDatatableRUN Is Nothing OrElse ListaDatatableRUN.Count = 0 Then

                    ' AnoCurricular123 is passed through to choose how the curricular year is
                    ' described in the label.
                    If Not ListaIDTurma123.ContainsKey(IDTurma) Then ListaIDTurma123.Add(IDTurma, UtilService.GetDescricaoAnoCurricular(LinhaQuery.Try("FK_Ano", 0), AnoCurricular123) & " " & LinhaQuery.Try("Designacao", ""))

                    Dim Turma As String = ListaIDTurma123(IDTurma)
                    Dim Disciplina As String = LinhaQuery.Try("NomeExtenso", "")

                    ' Component 14 rows that belong to an option group get a suffix, so they
                    ' differ from the plain subject name.
                    If IDCompFormTec = 14 And Not LinhaQuery("FK_GrupoOpcaoDisciplinar") Is DBNull.Value Then
                        Disciplina &= " - F. Técnica"
                    End If

                    'Modulos
                    Dim LModulos As New List(Of Tuple(Of String, Double))
                    If MostrarModulos Then
                        ' The breakdown is built once, when the row is created, from every query
                        ' row of the same combination sorted by module code. Later rows of the
                        ' combination therefore do not need to touch Modulos.
                        Dim LinhasQuery2() As DataRow = DTQuery.Select("FK_Professor = " & IDProfessor & " AND PK_OfertaCurricular = " & IDOfertaCurricular & " AND PK_Turma = " & IDTurma & " AND FK_ComponenteFormacao = " & IDCompFormTec & " AND PK_Disciplina = " & IDDisciplina & "", "Codigo ASC")
                        For i2 As Integer = 0 To LinhasQuery2.Length - 1
                            Dim LinhaQuery2 As DataRow = LinhasQuery2(i2)
                            Dim FKModulo As Integer = LinhaQuery2.Try("FK_ModuloCurricular", 0)
                            ' Applies the same blocked-module filter as the main loop, so the
                            ' listed modules match the hours counted.
                            If LModulosJaBloqueadosLecionados.ContainsKey(KeyLT) AndAlso LModulosJaBloqueadosLecionados(KeyLT).Contains(FKModulo) Then Continue For
                            LModulos.Add(Tuple.Create("» " & LinhaQuery2.Try("Codigo", "") & " - " & LinhaQuery2.Try("NomeModulo", ""), UtilService.Arredonda(LinhaQuery2.Try("CargaHoraria", 0.0), 2)))
                        Next
                    End If

                    TotalHoras.Rows.Add(Disciplina, ListaFKProfessores(IDProfessor), Turma, CargaHoraria, IDProfessor, IDOfertaCurricular, IDDisciplina, IDCompFormTec, IDTurma, LModulos)
                    TotalHoras.AcceptChanges()

                Else

                    Dim LinhaDentro As DataRow = ListaDatatableRUN(0)
                    ' Adds this module to the existing total and rounds again; for example 2.33 +
                    ' 1.5 gives 3.83.
                    LinhaDentro("Horas") = UtilService.Arredonda(LinhaDentro.Try("Horas", 0.0) + CargaHoraria, 2)

                End If

            Next

        Next

        ' Merges FCT hours: first they are added to existing rows with IDDisciplina 323 per class
        ' and professor, then any remaining hours become new rows.
        If IncluirSumariosFCT Then

            Dim LKeyTP As New List(Of String)

            Dim CBListaFCT() As DataRow = TotalHoras.Select("IDDisciplina = 323")
            For Each LinhaFCT As DataRow In CBListaFCT

                Dim IDTurma As Integer = LinhaFCT.Try("IDTurma", 0)
                Dim IDProfessor As Integer = LinhaFCT.Try("IDProfessor", 0)

                Dim KeyTP As String = IDTurma & "##" & IDProfessor

                ' When several 323 rows share a class and professor (for example, different
                ' offers), only the first receives the FCT hours, so they are not counted twice.
                If LKeyTP.Contains(KeyTP) Then Continue For

                LKeyTP.Add(KeyTP)

                Dim TotalHorasSCTP As Double = 0.0
                ' Sums every FCT tuple for this class and professor pair.
                For Each HorasFCT In (From i In LTotalHorasDadasFCTProfessor Where i.Item1 = IDTurma AndAlso i.Item2 = IDProfessor)
                    TotalHorasSCTP += HorasFCT.Item3
                Next
                If TotalHorasSCTP <> 0 Then
                    LinhaFCT("Horas") = UtilService.Arredonda(LinhaFCT.Try("Horas", 0.0) + TotalHorasSCTP, 2)
                End If

            Next

            'Se tiver passado a LTotalHorasDadasFCTProfessor e inserido na TotalHoras, removemos da LTotalHorasDadasFCTProfessor
            For Each KeyTP As String In LKeyTP
                ' The key is split back into class and professor text, which is compared with the
                ' tuple's integer items.
                Dim KeyTPSPL() As String = Split(KeyTP, "##")
                ' Every visited pair is removed, including pairs whose total was 0, so none of
                ' them is appended again as a separate row.
                LTotalHorasDadasFCTProfessor.RemoveAll(Function(i) i.Item1 = KeyTPSPL(0) AndAlso i.Item2 = KeyTPSPL(1))
            Next

            ' What remains are pairs with no 323 row in the table. Their professor or class label
            ' stays empty when the id is not in the name dictionary or the class cache.
            For Each Horas In LTotalHorasDadasFCTProfessor
                Dim Turma As String = ""
                Dim Professor As String = ""
                If ListaFKProfessores.ContainsKey(Horas.Item2) Then Professor = ListaFKProfessores(Horas.Item2)
                If ListaIDTurma123.ContainsKey(Horas.Item1) Then Turma = ListaIDTurma123(Horas.Item1)
                ' Appended rows use offer 0, subject 323, component 14 and no module list, which
                ' sets them apart from rows built from the query.
                TotalHoras.Rows.Add("Formação em Contexto de Trabalho", Professor, Turma, Horas.Item3, Horas.Item2, 0, 323, 14, Horas.Item1, Nothing)
            Next

        End If

        Return TotalHoras

    End Function

    ''' <summary>
    ''' Returns the Pk_DistribuicaoModulo for an offer and module that has a positive load, in hours
    ''' or in periods. If none is found it tries the same code, then optionally the same
    ''' designation, and returns 0 when nothing matches.
    ''' </summary>
    Public Function GetPKDistribuicaoModulo(IDOfertaCurricular As Integer, IDModulo As Integer, EmUltimoCasoValidoPorNome As Boolean) As Integer

        Dim PKDistribuicaoModulo As Integer = 0

        Dim DST As DataSet = SubSonic.DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, DistribuicaoModulo.CargaHorariaColumn.QualifiedName, DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName).From(DistribuicaoModulo.Schema).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo).ExecuteDataSet

        ' Distributions with both loads at zero are treated as absent.
        Dim LinhasQuery() As DataRow = DST.Tables(0).Select("CargaHoraria > 0 OR CargaHorariaTempos > 0")

        ' Only the first qualifying row is taken; the loop exits after one pass.
        Dim i As Integer = 0
        While i < LinhasQuery.Length
            Dim LinhaQuery As DataRow = LinhasQuery(i)
            PKDistribuicaoModulo = LinhaQuery.Try("Pk_DistribuicaoModulo", 0)
            Exit While
        End While

        ' Second stage: other modules in the same offer with the same code, accepted only if their
        ' designation matches after upper-casing and removing one trailing dot.
        If PKDistribuicaoModulo = 0 Then

            'Vamos procurar por módulos com mesmo código sem ser com o mesmo PKModulo (acontece caso existam dois módulos na base de dados com o mesmo código)

            If IDModulo <> 0 Then

                Dim MCModulo As New ModuloCurricular(IDModulo)
                Dim ModuloDesignacao As String = MCModulo.Designacao.ToUpper
                ' For example, "Módulo A." becomes "MÓDULO A", which then matches "Módulo A" as
                ' well.
                If ModuloDesignacao.EndsWith(".") Then ModuloDesignacao = Mid(ModuloDesignacao, 1, Len(ModuloDesignacao) - 1)
                Dim ListaCodigos As List(Of String) = {MCModulo.Codigo}.ToList

                Dim ServicoCurso As New CursoService

                Dim PKDisciplina As Integer = ServicoCurso.DaIDDisciplinaPelaOfertaCurricular(IDOfertaCurricular)

                ' For subject 631 the code is also tried with the "P" toggled. "P3" adds "3"
                ' (Replace removes every P), and "3" adds "P3".
                If PKDisciplina = 631 Then
                    If MCModulo.Codigo.StartsWith("P") Then
                        ListaCodigos.Add(Replace(MCModulo.Codigo, "P", ""))
                    Else
                        ListaCodigos.Add("P" & MCModulo.Codigo)
                    End If
                End If

                DST = SubSonic.DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, ModuloCurricular.DesignacaoColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName, DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).And(ModuloCurricular.Columns.Codigo).In(ListaCodigos).ExecuteDataSet

                Dim LinhasQuery2() As DataRow = DST.Tables(0).Select("CargaHoraria > 0 OR CargaHorariaTempos > 0")

                Dim i2 As Integer = 0
                While i2 < LinhasQuery2.Length
                    Dim LinhaQuery As DataRow = LinhasQuery2(i2)
                    Dim Designacao As String = LinhaQuery.Try("Designacao", "").ToUpper
                    If Designacao.EndsWith(".") Then Designacao = Mid(Designacao, 1, Len(Designacao) - 1)
                    ' The first row whose normalised designation equals the module's own is taken.
                    If ModuloDesignacao = Designacao Then
                        PKDistribuicaoModulo = LinhaQuery.Try("Pk_DistribuicaoModulo", 0)
                        Exit While
                    End If
                    i2 += 1
                End While

            End If

        End If

        ' Third stage, only on the caller's request: any module in the offer whose designation
        ' matches, whatever its code.
        If PKDistribuicaoModulo = 0 AndAlso EmUltimoCasoValidoPorNome AndAlso IDModulo <> 0 Then

            Dim MCModulo As New ModuloCurricular(IDModulo)
            ' Despite its name, this list holds designations. Both the original text and the text
            ' without its trailing dot are sent to the IN filter, in original casing.
            Dim ListaCodigos As List(Of String) = {MCModulo.Designacao}.ToList()
            Dim ModuloDesignacao As String = MCModulo.Designacao.ToUpper
            If ModuloDesignacao.EndsWith(".") Then
                ModuloDesignacao = Mid(ModuloDesignacao, 1, Len(ModuloDesignacao) - 1)
                ListaCodigos.Add(Mid(MCModulo.Designacao, 1, Len(MCModulo.Designacao) - 1))
            End If

            DST = SubSonic.DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, ModuloCurricular.DesignacaoColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName, DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).And(ModuloCurricular.Columns.Designacao).In(ListaCodigos).ExecuteDataSet

            Dim LinhasQuery2() As DataRow = DST.Tables(0).Select("CargaHoraria > 0 OR CargaHorariaTempos > 0")

            Dim i2 As Integer = 0
            While i2 < LinhasQuery2.Length
                Dim LinhaQuery As DataRow = LinhasQuery2(i2)
                Dim Designacao As String = LinhaQuery.Try("Designacao", "").ToUpper
                If Designacao.EndsWith(".") Then Designacao = Mid(Designacao, 1, Len(Designacao) - 1)
                ' The same normalised comparison as in the second stage decides among the returned
                ' rows.
                If ModuloDesignacao = Designacao Then
                    PKDistribuicaoModulo = LinhaQuery.Try("Pk_DistribuicaoModulo", 0)
                    Exit While
                End If
                i2 += 1
            End While

        End If

        Return PKDistribuicaoModulo

    End Function

    ''' <summary>
    ''' Reads the proposed or final grade and its date from one enrolment module line. Missing
    ''' values stay at 1900-01-01 and 0.0, so a missing grade looks like a real grade of 0.
    ''' </summary>
    Public Function GetDataNotaModulo(FKLinhaMatriculaModulo As Integer, NotaDeProposta As Boolean) As Tuple(Of Date, Double)

        Dim ValorData As Date = New Date(1900, 1, 1).Date
        Dim Nota As Double = 0.0

        Dim LMM As New LinhaMatriculaModulo(FKLinhaMatriculaModulo)

        ' Chooses the proposal fields or the final fields; the two pairs are never mixed.
        If NotaDeProposta Then
            If LMM.DataPropostaDeNotaHasValue Then ValorData = LMM.DataPropostaDeNota.Date
            If LMM.PropostaDeNotaHasValue Then Nota = LMM.PropostaDeNota
        Else
            If LMM.DataNotaHasValue Then ValorData = LMM.DataNota.Date
            If LMM.NotaHasValue Then Nota = LMM.Nota
        End If

        Return Tuple.Create(ValorData, Nota)

    End Function

    ''' <summary>
    ''' Sets each listed module's use-for-average flag and saves it. All changes are recorded in a
    ''' single log entry joined with ";".
    ''' </summary>
    Public Sub SaveModulosUsarParaMediaDiciplina(L As List(Of DTOModulosDisciplina), LogUtilizadorIP As String, EnderecoIP As String)
        Dim ListaModulosAlterados As New List(Of String)
        For Each ModuloDTO As DTOModulosDisciplina In L
            Dim MC As New ModuloCurricular(ModuloDTO.FK_ModuloCurricular)
            ' Ids that load no existing record are skipped and are not logged.
            If MC.IsNew Then Continue For
            Dim ValorAntigo As Boolean = False
            ' A module whose flag is unset is logged as changing from False.
            If MC.UsarParaEfeitoDeMediaHasValue Then ValorAntigo = MC.UsarParaEfeitoDeMedia
            ' Recorded even when the old and new values are equal.
            ListaModulosAlterados.Add("PKModulo: " & ModuloDTO.FK_ModuloCurricular & " Módulo: " & ModuloDTO.Designacao & " De: " & ValorAntigo & " Para: " & ModuloDTO._UsarParaMediaDisciplina & "")
            MC.UsarParaEfeitoDeMedia = ModuloDTO._UsarParaMediaDisciplina
            ' Each module is saved on its own. If an exception occurs part way, earlier modules
            ' stay saved and no log entry is written.
            MC.Save(LogUtilizadorIP)
        Next
        ' The log is written only if at least one existing module was processed.
        If ListaModulosAlterados.Count > 0 Then
            Dim LogS As New LogService
            LogS.SaveLog("ALTEROU MÓDULOS USAR PARA MÉDIA DISCIPLINA", EnderecoIP, String.Join(";", ListaModulosAlterados), "", Nothing, LogUtilizadorIP, 0)
        End If
    End Sub

End Class
End Namespace
