' Reads the module rows of one enrolment line within one curricular offering and returns them as
' DTO lists or as one-table DataSets. Each list method first queries LinhaMatriculaModulo joined
' to DistribuicaoModulo and ModuloCurricular and drops rows with zero hours. It then hands the
' same DataSet to VerificaExistemModulosAnoAnterior and removes repeated module rows that are not
' from the latest year before mapping what remains. OrdemNaturalModulos decides whether Codigo and
' Ordem come from the module's own code and number or from the distribution's Ordem. Each DataSet
' method calls its list counterpart and copies the results into fixed columns, so the list methods
' must keep filling the fields those tables read.
Imports System.Globalization
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs


Namespace DAL
Partial Public Class MatriculaService

#Region "Leitura módulos - Disciplina"

    ''' <summary>
    ''' Builds the grade list for one enrolment line in four steps. It removes zero-hour rows and
    ''' lets VerificaExistemModulosAnoAnterior work on the same DataSet. For each repeated Codigo it
    ''' keeps only the rows of the highest year from DaIDAnoDoModulo. It then maps every remaining
    ''' row to DTOModulosDisciplinaProfessor. PKAluno, IDDisciplina and AnoCurricular123 are used
    ''' only as arguments to VerificaExistemModulosAnoAnterior.
    ''' </summary>
    Public Function DaModulosMatriculaDisciplina(ByVal IDLinhaMatricula As Integer, ByVal IDOfertaCurricular As Integer, ByVal PKAluno As Integer, ByVal IDDisciplina As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoCurricular123 As Boolean) As List(Of DTOModulosDisciplinaProfessor)
        Dim lista As New List(Of DTOModulosDisciplinaProfessor)
        Dim dsMatriculaDisciplina As New DataSet
        Dim s As New ModuloService
        ' With natural order, Codigo is the module's own code and Ordem is its Numero. Otherwise
        ' both Codigo and Ordem are the distribution's Ordem, so the later grouping by Codigo
        ' groups rows by position rather than by module code.
        If OrdemNaturalModulos Then
            dsMatriculaDisciplina = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                                ModuloCurricular.Columns.Codigo,
                                                ModuloCurricular.Columns.Pk_ModuloCurricular,
                                                LinhaMatriculaModulo.Columns.Nota,
                                                LinhaMatriculaModulo.Columns.DataNota,
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & " AS Ordem",
                                                LinhaMatriculaModulo.Columns.ProvaRecuperacao,
                                                LinhaMatriculaModulo.Columns.NotaPorEquivalencia,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria).From(LinhaMatriculaModulo.Schema).
                        InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).
                        InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                        Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).
                        And(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).OrderAsc(Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero).ExecuteDataSet
        Else
            dsMatriculaDisciplina = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " AS Codigo",
                                                ModuloCurricular.Columns.Pk_ModuloCurricular,
                                                LinhaMatriculaModulo.Columns.Nota,
                                                LinhaMatriculaModulo.Columns.DataNota,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " AS Ordem",
                                                LinhaMatriculaModulo.Columns.ProvaRecuperacao,
                                                LinhaMatriculaModulo.Columns.NotaPorEquivalencia,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria).From(LinhaMatriculaModulo.Schema).
                        InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).
                        InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                        Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).
                        And(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).OrderAsc(Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem).ExecuteDataSet
        End If

        ' Rows with zero CargaHoraria are removed before any duplicate check, so such a module
        ' never reaches the result. Select has already returned an array, so deleting and
        ' accepting each row here, which detaches it from the table, does not disturb the loop.
        For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Select("CargaHoraria = 0")
            r.Delete()
            r.AcceptChanges()
        Next

        Dim IDComponenteFormacao As Integer = DaIDComponenteFormacaoPelaLinhaMatricula(IDLinhaMatricula)

        ' Runs after the zero-hour removal and before the duplicate pass, so the duplicate pass
        ' works on whatever rows this call leaves in the DataSet's first table.
        VerificaExistemModulosAnoAnterior(dsMatriculaDisciplina, PKAluno, IDDisciplina, IDComponenteFormacao, IDOfertaCurricular, OrdemNaturalModulos, AnoCurricular123, IDLinhaMatricula)
        ' Collects the PK_LinhaMatriculaModulo keys of rows to delete. Deletion waits until the
        ' scan ends so the Rows collection is not changed while it is being enumerated.
        Dim ListaNaoRemover As New List(Of Integer)

        For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Rows
            Dim MaxAno As Integer = 0
            Dim AnosPorLinhaModulo = New Dictionary(Of Integer, Integer)
            ' Only a Codigo found on more than one row is resolved by year; a unique Codigo is
            ' kept. A repeated Codigo is handled once for every row that carries it, so its keys
            ' can be queued several times. AnosPorLinhaModulo is rebuilt for each outer row, so
            ' its Add throws only if one key occurs twice in the same group.
            If Not dsMatriculaDisciplina.Tables(0).Select("Codigo = '" & r("Codigo") & "'").Length = 1 Then

                For Each lin As DataRow In dsMatriculaDisciplina.Tables(0).Select("Codigo = '" & r("Codigo") & "'")
                    Dim Ano = s.DaIDAnoDoModulo(lin("PK_LinhaMatriculaModulo"))
                    ' MaxAno ends up holding the largest year returned by DaIDAnoDoModulo, so only
                    ' rows of the latest year survive. For example, a Codigo found on rows of
                    ' years 1 and 2 keeps the year-2 row, and the year-1 row is queued for
                    ' deletion.
                    If Ano > MaxAno Then
                        MaxAno = Ano
                    End If
                    AnosPorLinhaModulo.Add(lin("PK_LinhaMatriculaModulo"), Ano)
                Next
                ' Every row of the group whose year differs from the maximum is queued for
                ' deletion. If two rows share the maximum year, both stay.
                For Each k In AnosPorLinhaModulo.Keys
                    If AnosPorLinhaModulo(k) <> MaxAno Then
                        ListaNaoRemover.Add(k)
                    End If
                Next
            End If
        Next

        ' Deletes the queued rows by key. A key queued twice matches nothing the second time,
        ' because the first AcceptChanges already removed that row from the table.
        For i = 0 To ListaNaoRemover.Count - 1
            For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Select("PK_LinhaMatriculaModulo = " & ListaNaoRemover(i) & "")
                r.Delete()
                r.AcceptChanges()
            Next
        Next

        For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Rows
            Dim Data As String
            ' A null DataNota gives an empty string. Otherwise only the text before the first
            ' space is parsed, and it must be day-month-year separated by dashes, or ParseExact
            ' throws FormatException.
            If r("DataNota") Is DBNull.Value Then
                Data = ""
            Else
                Dim partes As String() = Split(r("DataNota"), " ")
                Data = Date.ParseExact(partes(0), "dd-MM-yyyy", CultureInfo.InvariantCulture.DateTimeFormat)
            End If
            Dim ProvaRecuperacao As Boolean = False
            Dim Nota_PorEquivalencia As Boolean = False
            ' ProvaRecuperacao and NotaPorEquivalencia stay False when the column is null.
            If Not r("ProvaRecuperacao") Is DBNull.Value Then
                ProvaRecuperacao = r("ProvaRecuperacao")
            End If
            If Not r("NotaPorEquivalencia") Is DBNull.Value Then
                Nota_PorEquivalencia = r("NotaPorEquivalencia")
            End If
            ' Codigo and Ordem hold whichever source OrdemNaturalModulos chose in the query.
            lista.Add(New DTOModulosDisciplinaProfessor(r("Pk_LinhaMatriculaModulo"), r("Codigo"), r("Nota"), Data, r("Ordem"), ProvaRecuperacao, Nota_PorEquivalencia))
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Wraps DaModulosMatriculaDisciplina in a one-table DataSet with a fixed schema. NotaInicial
    ''' receives the same Nota as the Nota column, so callers get a second copy of each grade as it
    ''' was loaded.
    ''' </summary>
    Public Function DaModulosMatriculaDisciplinaDataSet(ByVal IDLinhaMatricula As Integer, ByVal IDOfertaCurricular As Integer, ByVal PKAluno As Integer, ByVal IDDisciplina As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoCurricular123 As Boolean) As DataSet

        Dim dt As New DataTable
        dt.Columns.Add("Pk_LinhaMatriculaModulo", GetType(Integer))
        dt.Columns.Add("Codigo", GetType(String))
        dt.Columns.Add("Nota", GetType(Double))
        dt.Columns.Add("DataNota", GetType(String))
        dt.Columns.Add("Ordem", GetType(Integer))
        dt.Columns.Add("ProvaRecuperacao", GetType(Boolean))
        dt.Columns.Add("NotaInicial", GetType(Double))
        dt.Columns.Add("NotaPorEquivalencia", GetType(Boolean))
        dt.AcceptChanges()

        Dim lista As List(Of DTOModulosDisciplinaProfessor) = DaModulosMatriculaDisciplina(IDLinhaMatricula, IDOfertaCurricular, PKAluno, IDDisciplina, OrdemNaturalModulos, AnoCurricular123)
        For Each l As DTOModulosDisciplinaProfessor In lista
            dt.Rows.Add(l.Pk_LinhaMatriculaModulo, l.Codigo, l.Nota, l.DataNota, l.Ordem, l.ProvaRecuperacao, l.Nota, l.Nota_PorEquivalencia)
            ' Accepting after each Add leaves every row Unchanged, so the returned table starts
            ' with no pending changes.
            dt.AcceptChanges()
        Next

        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Return ds

    End Function

    ''' <summary>
    ''' Works like DaModulosMatriculaDisciplina but returns DTOMatriculaDeAlunoEmModulo, which adds
    ''' the module name, hours, situation and observation. A row whose module is not repeated is
    ''' also checked with VerificaMatriculaModuloNosAnosPosteriores and is removed when that check
    ''' returns True. Situations for all kept rows are read in one extra query.
    ''' </summary>
    Public Function DaModulosMatriculaDisciplinaDosAnosTurmas(ByVal IDLinhaMatricula As Integer, ByVal IDOfertaCurricular As Integer, ByVal PKAluno As Integer, ByVal IDDisciplina As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoCurricular123 As Boolean) As List(Of DTOMatriculaDeAlunoEmModulo)

        Dim dsMatriculaDisciplina As New DataSet
        Dim s As New ModuloService

        Dim NumeroAnoTurma As Integer = 0

        ' The NumeroOfertaCurso of the offering's Turma is the year number passed to the
        ' later-year check below.
        Dim objOferta As New OfertaCurricular(IDOfertaCurricular)
        Dim objT As New Turma(objOferta.Fk_Turma)
        NumeroAnoTurma = objT.NumeroOfertaCurso

        If OrdemNaturalModulos Then

            dsMatriculaDisciplina = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                                ModuloCurricular.Columns.Codigo,
                                                LinhaMatriculaModulo.Columns.Nota,
                                                LinhaMatriculaModulo.Columns.DataNota,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria,
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & " AS Ordem",
                                                LinhaMatriculaModulo.Columns.ProvaRecuperacao,
                                                LinhaMatriculaModulo.Columns.NotaPorEquivalencia,
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Designacao & " AS NomeModulo",
                                                ModuloCurricular.NumeroColumn.QualifiedName,
                                                ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName,
                                                LinhaMatriculaModulo.Columns.NotaObs).From(LinhaMatriculaModulo.Schema).
                        InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).
                        InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                        Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).
                        And(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).OrderAsc(Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero).ExecuteDataSet

        Else
            ' This branch also reads the module's real code as CodigoModulo, because Codigo holds
            ' the distribution's Ordem here. The later-year check needs that real code.
            dsMatriculaDisciplina = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " AS Codigo",
                                                LinhaMatriculaModulo.Columns.Nota,
                                                LinhaMatriculaModulo.Columns.DataNota,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria,
                                                Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " AS Ordem",
                                                LinhaMatriculaModulo.Columns.ProvaRecuperacao,
                                                LinhaMatriculaModulo.Columns.NotaPorEquivalencia,
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Designacao & " AS NomeModulo",
                                                Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Codigo & " AS CodigoModulo",
                                                ModuloCurricular.NumeroColumn.QualifiedName,
                                                ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName,
                                                LinhaMatriculaModulo.Columns.NotaObs).From(LinhaMatriculaModulo.Schema).
                        InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).
                        InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                        Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).IsEqualTo(IDLinhaMatricula).
                        And(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).OrderAsc(Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem).ExecuteDataSet

        End If

        ' Unlike the first method, rows are deleted inside the loop and accepted together by the
        ' single AcceptChanges after it.
        For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Select("CargaHoraria = 0")
            r.Delete()
        Next

        dsMatriculaDisciplina.AcceptChanges()

        Dim IDComponenteFormacao As Integer = DaIDComponenteFormacaoPelaLinhaMatricula(IDLinhaMatricula)

        VerificaExistemModulosAnoAnterior(dsMatriculaDisciplina, PKAluno, IDDisciplina, IDComponenteFormacao, IDOfertaCurricular, OrdemNaturalModulos, AnoCurricular123, IDLinhaMatricula)

        Dim ListaNaoRemover As New List(Of Integer)

        For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Rows
            Dim MaxAno As Integer = 0
            Dim AnosPorLinhaModulo = New Dictionary(Of Integer, Integer)
            Dim ExisteEmMaisDeUmaSerieNaLista As Boolean = False
            Dim todasAsLinhasDoModulo As DataRow() = Nothing

            ' For this discipline, rows are grouped by Pk_ModuloCurricular instead of Codigo, so
            ' rows of the same curricular module count as repeats even when their Codigo differs.
            ' r.Try is given 0 as its fallback.
            If IDDisciplina = 578 Then

                ExisteEmMaisDeUmaSerieNaLista = Not dsMatriculaDisciplina.Tables(0).Select("Pk_ModuloCurricular = " & (r.Try("Pk_ModuloCurricular", 0)) & "").Length = 1
                todasAsLinhasDoModulo = dsMatriculaDisciplina.Tables(0).Select("Pk_ModuloCurricular = " & (r.Try("Pk_ModuloCurricular", 0)) & "")

            Else
                ExisteEmMaisDeUmaSerieNaLista = Not dsMatriculaDisciplina.Tables(0).Select("Codigo = '" & r("Codigo") & "'").Length = 1
                todasAsLinhasDoModulo = dsMatriculaDisciplina.Tables(0).Select("Codigo = '" & r("Codigo") & "'")

            End If

            ' A repeated module keeps only its rows of the highest year from DaIDAnoDoModulo, the
            ' same rule as in DaModulosMatriculaDisciplina.
            If ExisteEmMaisDeUmaSerieNaLista Then

                For Each lin As DataRow In todasAsLinhasDoModulo
                    Dim Ano = s.DaIDAnoDoModulo(lin("PK_LinhaMatriculaModulo"))
                    If Ano > MaxAno Then
                        MaxAno = Ano
                    End If
                    AnosPorLinhaModulo.Add(lin("PK_LinhaMatriculaModulo"), Ano)
                Next

                For Each k In AnosPorLinhaModulo.Keys
                    If AnosPorLinhaModulo(k) <> MaxAno Then
                        ListaNaoRemover.Add(k)
                    End If
                Next
            Else
                ' A module that appears once is checked against the student's enrolments in later
                ' years. With OrdemNaturalModulos False, Codigo holds the distribution order, so
                ' the code from CodigoModulo is passed instead.
                Dim tratarCodigo As String = r("Codigo")
                If OrdemNaturalModulos = False Then
                    tratarCodigo = r("CodigoModulo")
                End If

                Dim AnoPosteriorComMesmoModulo As Boolean = s.VerificaMatriculaModuloNosAnosPosteriores(PKAluno, IDDisciplina, IDComponenteFormacao, tratarCodigo, r("PK_LinhaMatriculaModulo"), NumeroAnoTurma, r.Try("Pk_ModuloCurricular", 0), True)

                ' When the check returns True, this row is queued and removed with the
                ' repeated-year rows below.
                If AnoPosteriorComMesmoModulo Then
                    ListaNaoRemover.Add(r("PK_LinhaMatriculaModulo"))
                End If

            End If

        Next

        For i = 0 To ListaNaoRemover.Count - 1
            For Each r As DataRow In dsMatriculaDisciplina.Tables(0).Select("PK_LinhaMatriculaModulo = " & ListaNaoRemover(i) & "")
                r.Delete()
                r.AcceptChanges()
            Next
        Next


        Dim ListaPk As List(Of Integer)
        ListaPk = CType(dsMatriculaDisciplina.Tables(0).Distinct("Pk_LinhaMatriculaModulo"), IEnumerable(Of Integer)).ToList()

        ' -1 is added to an empty key list so the IN clause below always has at least one value.
        If ListaPk.Count = 0 Then
            ListaPk.Add(-1)
        End If

        ' Situations for all remaining keys come from one query and are matched to each row in
        ' memory below, instead of one query per module.
        Dim dsSituacoes As DataSet = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                            LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, LinhaMatriculaModulo.Columns.DataSituacaoModulo).From(LinhaMatriculaModulo.Schema).Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).In(ListaPk).ExecuteDataSet

        Dim dto As New List(Of DTOMatriculaDeAlunoEmModulo)

        Dim dtModulos As DataTable = dsMatriculaDisciplina.Tables(0)
        ' With natural order, the rows are re-sorted by Numero before mapping. Otherwise the Ordem
        ' order from the query is kept.
        If OrdemNaturalModulos Then
            dtModulos = dsMatriculaDisciplina.Tables(0).Sort("Numero", True).ToTable()
        End If

        For Each r As DataRow In dtModulos.Rows

            Dim Data As String = ""
            Dim DataI As Date?
            DataI = Nothing
            ' DataNota yields two values. Data is the string from UtilService.CDateMinha, and
            ' DataI is the date part read through r.Try with a fallback. DataI stays Nothing when
            ' DataNota is null.
            If r("DataNota") Is DBNull.Value Then
                Data = ""
            Else
                Dim partes As String() = Split(r("DataNota"), " ")
                Data = UtilService.CDateMinha(r("DataNota"))
                DataI = r.Try(Of Date)("DataNota", New Date(1900, 1, 1)).Date
            End If
            Dim ProvaRecuperacao As Boolean = False
            Dim Nota_PorEquivalencia As Boolean = False
            Dim CargaHoraria As Double = 0
            If Not r("ProvaRecuperacao") Is DBNull.Value Then
                ProvaRecuperacao = r("ProvaRecuperacao")
            End If
            If Not r("NotaPorEquivalencia") Is DBNull.Value Then
                Nota_PorEquivalencia = r("NotaPorEquivalencia")
            End If

            If Not r("CargaHoraria") Is DBNull.Value Then
                CargaHoraria = r("CargaHoraria")
            End If

            ' SituacaoModulo ends as the value from the last matching situation row, or 0 when no
            ' row matches; TryGetValue is given 0 as its fallback. Only situation 4 fills
            ' DataMatriculaVocacional, formatted with ToShortDateString in the current culture
            ' when it is not blank.
            Dim SituacaoModulo As Integer = 0
            Dim DataMatriculaVocacional As String = ""
            For Each situacao As DataRow In dsSituacoes.Tables(0).Select("Pk_LinhaMatriculaModulo = " & CInt(r("Pk_LinhaMatriculaModulo")) & "")
                SituacaoModulo = ServicoUtil.TryGetValue(Of Integer)(situacao("FK_SituacaoModulo"), 0)
                If SituacaoModulo = 4 Then
                    DataMatriculaVocacional = ServicoUtil.TryGetValue(Of String)(situacao("DataSituacaoModulo"), "")
                    If Not Trim(DataMatriculaVocacional) = "" Then
                        DataMatriculaVocacional = UtilService.CDateMinha(DataMatriculaVocacional).ToShortDateString()
                    End If
                End If
            Next

            Dim NotaObs As String = ""
            If Not r("NotaObs") Is DBNull.Value Then
                NotaObs = r("NotaObs")
            End If


            ' NomeModulo is the module's Designacao. CargaHoraria is 0 when the column is null.
            dto.Add(New DTOMatriculaDeAlunoEmModulo(r("Pk_LinhaMatriculaModulo"), r("Codigo"), r("Nota"), Data, r("Ordem"), ProvaRecuperacao, Nota_PorEquivalencia, r("NomeModulo"), CargaHoraria, SituacaoModulo, DataMatriculaVocacional, DataI, NotaObs))
        Next

        Return dto
    End Function


    ''' <summary>
    ''' Returns the DaModulosMatriculaDisciplinaDosAnosTurmas list as a one-table DataSet. It has
    ''' the same columns as DaModulosMatriculaDisciplinaDataSet except NotaInicial.
    ''' </summary>
    Public Function DaModulosMatriculaDisciplinaDosAnosTurmasDataSet(ByVal IDLinhaMatricula As Integer, ByVal IDOfertaCurricular As Integer, ByVal PKAluno As Integer, ByVal IDDisciplina As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal AnoCurricular123 As Boolean) As DataSet


        Dim dt As New DataTable
        dt.Columns.Add("Pk_LinhaMatriculaModulo", GetType(Integer))
        dt.Columns.Add("Codigo", GetType(String))
        dt.Columns.Add("Nota", GetType(Double))
        dt.Columns.Add("DataNota", GetType(String))
        dt.Columns.Add("Ordem", GetType(Integer))
        dt.Columns.Add("ProvaRecuperacao", GetType(Boolean))
        dt.Columns.Add("NotaPorEquivalencia", GetType(Boolean))
        dt.AcceptChanges()

        Dim dto As List(Of DTOMatriculaDeAlunoEmModulo) = DaModulosMatriculaDisciplinaDosAnosTurmas(IDLinhaMatricula, IDOfertaCurricular, PKAluno, IDDisciplina, OrdemNaturalModulos, AnoCurricular123)

        ' Without natural order, the list is sorted with ComparadorDTOMatriculaDeAlunoEmModulo
        ' before copying. With natural order, it keeps the Numero order set by the list method.
        If Not OrdemNaturalModulos Then
            dto.Sort(New ComparadorDTOMatriculaDeAlunoEmModulo)
        End If

        For Each l In dto

            Dim strData As String

            ' An empty DataNota is stored as an empty string; any other text is copied unchanged.
            If l.DataNota Is DBNull.Value Then
                strData = ""
            Else
                If l.DataNota = "" Then
                    strData = ""
                Else
                    strData = l.DataNota
                End If
            End If
            dt.Rows.Add(l.Pk_LinhaMatriculaModulo, l.Codigo, l.Nota, strData, l.Ordem, l.ProvaRecuperacao, l.Nota_PorEquivalencia)
            ' Accepting each row as it is added means the returned table has no pending changes.
            dt.AcceptChanges()

        Next

        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Return ds

    End Function

#End Region

End Class
End Namespace
