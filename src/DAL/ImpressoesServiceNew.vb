' Builds two report tables for one student from the disciplines that HabilitacaoService lists and
' the per-discipline module grades that MatriculaService returns. The syntheses report puts each
' discipline on one row, with module codes and grades spread across fixed numbered columns. It
' keeps only grades dated inside a period, and only modules found in the student's history for
' earlier years of the same course offer. The frequency certificate instead writes one row per
' graded module. Each function builds its own services and table, so they share no state and need
' no call order.
Imports GalmelioMais.Core.Extensions.Data
Imports System.Collections.Generic

Imports System.Linq

Namespace DAL
Partial Public Class ImpressoesServiceNew

#Region "Impressões by AlunoAccess"

#Region "SintesesP051d"

    ''' <summary>
    ''' Returns columns Nome, NumProcesso, Disciplina and Campo1 to Campo52. Campo1 to Campo26 hold
    ''' module codes, and Campo27 to Campo52 hold the matching grades at the same positions. A
    ''' discipline gets a row only if it has at least one kept grade, and modules past the 26th are
    ''' dropped.
    ''' </summary>
    Function ImprimirSintesesAluno_P051d(IDTurma As Integer, _
                                         IDEscola As Integer, _
                                         IDAluno As Integer, _
                                         DataInicio As DateTime, _
                                         DataFim As DateTime, _
                                         OrdemNaturalModulos As Boolean,
                                         ValorFormulaParaMinutosTempoLectivo As Double,
                                         AnoCurricular123 As Boolean,
                                         IncluirFCT As Boolean,
                                         CodigoEscolaMISI As String) As DataTable

        Dim _data As New DataTable
        Dim _habilitacaoService As New HabilitacaoService
        Dim _matriculaService As New MatriculaService

        _data.Columns.Add("Nome", GetType(String))
        _data.Columns.Add("NumProcesso", GetType(String))
        _data.Columns.Add("Disciplina", GetType(String))

        For i = 1 To 26
            _data.Columns.Add("Campo" & i, GetType(String))
        Next
        ' Valores
        For i = 27 To 52
            _data.Columns.Add("Campo" & i, GetType(String))
        Next
        _data.AcceptChanges()

        Dim _dtoentidade As New Entidade
        ' The student's name and process number are loaded once and repeated on every output row.
        _dtoentidade.LoadAluno(IDAluno)
        Dim NomeAluno As String = _dtoentidade.Nome
        Dim IdProcesso As Integer = _dtoentidade.Processo


        Dim ds As New DataSet
        Dim PK_OfertaCurricular = 0
        Dim Pk_LinhaMatricula = 0

        ds.Tables.Add(_habilitacaoService.DaListaDisciplinasHabilitacoesDataTable(IDTurma, IDAluno, IDEscola, CodigoEscolaMISI, ""))

        If Not IncluirFCT Then
            ' Discipline key 323 is removed when FCT is excluded. AcceptChanges makes the
            ' deletions final, so the row loop below never reaches a deleted row.
            Dim delRows = ds.Tables(0).Select("PK_Disciplina = 323")
            For Each _row In delRows
                _row.Delete()
            Next
            ds.AcceptChanges()
        End If

        Dim codigoModuloCorrector As New Dictionary(Of Integer, String)

        ' With non-natural ordering, a module's displayed code can be replaced by the entry that
        ' CheckCodigoModuloUFCD returns for that module's Pk_LinhaMatriculaModulo. The lookup is
        ' built from the distinct Pk_LinhaMatricula values.
        If Not OrdemNaturalModulos Then
            Dim lm As List(Of Integer) = ds.Tables(0).Distinct("Pk_LinhaMatricula").ToList
            codigoModuloCorrector = (New ModuloService).CheckCodigoModuloUFCD(lm)
        End If

        Dim dtoTurma As New Turma(IDTurma)
        'select todos os Pk_LinhaMatriculaModulo que já estão dados
        Dim ds_hist = CType(DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo), SubSonic.SqlQuery).
            From(LinhaMatriculaModulo.Schema).
            InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).
            InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn).
            InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
            InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn).
            InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).
            Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(dtoTurma.NumeroOfertaCurso).
            And(Turma.Columns.Fk_Ano).IsLessThan(dtoTurma.Fk_Ano).
            And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno).
            ExecuteDataSet()

        ' This key list decides which modules may appear in the syntheses.
        Dim lista_aulas_historico = ds_hist.Tables(0).Distinct("Pk_LinhaMatriculaModulo").ToList()


        For Each _row As DataRow In ds.Tables(0).Rows
            PK_OfertaCurricular = CInt(_row("PK_OfertaCurricular"))
            Pk_LinhaMatricula = CInt(_row("PK_LinhaMatricula"))

            ' Variaveis Auxiliares
            Dim CodigosModulos As New List(Of String)
            Dim ValoresAvaliacao As New List(Of String)
            Dim ExisteNota As Boolean = False

            Dim ds_modulos As DataSet = _matriculaService.DaModulosMatriculaDisciplinaDosAnosTurmasDataSet(Pk_LinhaMatricula, PK_OfertaCurricular, IDAluno, _row.Try("PK_Disciplina", 0), OrdemNaturalModulos, AnoCurricular123)

            Dim dv As New DataView(ds_modulos.Tables(0))
            ' Drops modules with no grade date, then sorts by ordem so the Campo positions follow
            ' that order.
            dv.RowFilter = "DataNota <> ''"
            dv.Sort = "ordem"

            For Each drv As DataRowView In dv
                ' A graded module is ignored unless its key is in the earlier-years history.
                If Not lista_aulas_historico.Contains(drv("Pk_LinhaMatriculaModulo")) Then
                    Continue For
                End If

                Dim codigoAula As String = drv("Codigo")
                If Not OrdemNaturalModulos Then
                    Dim Pk_LinhaMatriculaModulo As Integer = drv("Pk_LinhaMatriculaModulo")
                    If codigoModuloCorrector.ContainsKey(Pk_LinhaMatriculaModulo) Then
                        codigoAula = codigoModuloCorrector(Pk_LinhaMatriculaModulo)
                    End If
                End If

                'Aproveitamento da Matricula no Modulo
                If CDate(drv("DataNota")) >= DataInicio And CDate(drv("DataNota")) <= DataFim Then
                    ValoresAvaliacao.Add(drv("Nota"))
                    CodigosModulos.Add(codigoAula)
                    ExisteNota = True
                End If
            Next

            ' Disciplines with no grade in the period are left out completely instead of appearing
            ' as empty rows.
            If Not ExisteNota Then Continue For

            Dim _novaLinha As New List(Of String)
            _novaLinha.Add(NomeAluno)
            _novaLinha.Add(IdProcesso)
            _novaLinha.Add(_row("NomeExtenso"))

            ' Pads to exactly 26 entries. With 3 graded modules, Campo1 to Campo3 get codes,
            ' Campo4 to Campo26 get "", and Campo27 to Campo29 get the grades.
            For i = 1 To 26
                If CodigosModulos.Count >= i Then
                    _novaLinha.Add(CodigosModulos(i - 1))
                Else
                    _novaLinha.Add("")
                End If
            Next

            For i = 1 To 26
                If ValoresAvaliacao.Count >= i Then
                    _novaLinha.Add(ValoresAvaliacao(i - 1))
                Else
                    _novaLinha.Add("")
                End If
            Next

            ' The array has 3 + 26 + 26 = 55 values, which must match the column order defined
            ' above.
            _data.Rows.Add(_novaLinha.ToArray)
            _data.AcceptChanges()
        Next

        Return _data
    End Function

#End Region

#Region "Certificado de Frequência - P019a"

    ''' <summary>
    ''' Returns one row per graded module, with process, name, discipline, curricular year, module
    ''' code, module name, grade and grade date. Modules with a zero grade or marked NaoConsiderada
    ''' are skipped, and the FCT discipline is excluded.
    ''' </summary>
    Public Function ImprimirCertificadoFrequencia_P019a(IDAluno As Integer, _
                                        NomeAluno As String, _
                                        NumeroProcesso As Integer, _
                                        IDTurma As Integer, _
                                        IDEscola As Integer, OrdemNaturalModulos As Boolean,
                                        AnoCurricular123 As Boolean, CodigoEscolaMISI As String) As DataTable

        Dim _data As New DataTable
        Dim _habilitacaoService As New HabilitacaoService
        Dim _matriculaService As New MatriculaService
        Dim _moduloService As New ModuloService

        _data.Columns.Add("Processo", GetType(String))
        _data.Columns.Add("Nome", GetType(String))
        _data.Columns.Add("Disciplina", GetType(String))
        _data.Columns.Add("Ano", GetType(String))
        _data.Columns.Add("NumeroModulo", GetType(String))
        _data.Columns.Add("NomeModulo", GetType(String))
        _data.Columns.Add("Nota", GetType(String))
        _data.Columns.Add("DataNota", GetType(String))
        _data.AcceptChanges()

        Dim _dataDisciplinas As DataTable
        Dim PK_Classe As Integer
        Dim listaAgrupamentoCodigoMatricAluno = ""
        ' When the student has several enrolments in this class, their grouping code narrows the
        ' discipline list. Otherwise an empty string is passed.
        Dim multMatric = New MatriculaServiceNew().CheckMultiplaMatricTurma_GetAgrupMatricula(IDTurma, IDAluno)
        If multMatric.Item1 Then
            listaAgrupamentoCodigoMatricAluno = multMatric.Item2 : End If
        _dataDisciplinas = _habilitacaoService.DaListaDisciplinasHabilitacoesDataTable(IDTurma, IDAluno, IDEscola, CodigoEscolaMISI, listaAgrupamentoCodigoMatricAluno)
        ' This discipline key is resolved from internal code "2" and gets the special rule below.
        PK_Classe = (New CursoService).GetPKDisciplinaPeloCodigoInterno("2")

        Dim _contador As Integer = 0
        For Each _row As DataRow In _dataDisciplinas.Rows
            _contador += 1
            If _row.Try("Pk_Disciplina", 0) = BriteRix.Disciplina.FCT Then
                'nao mostrar disciplina OTD no certificado de frequencia                
            Else
                Dim NomeDisciplina As String = _row.Try("NomeExtenso", "")
                ' For that discipline, a zero final classification hides it if the offer's
                ' starting school year is at or after the year returned by
                ' GetAnoLetivoParaPortaria235.
                If _row.Try("Pk_Disciplina", 0) = PK_Classe Then
                    If _row.Try("ClassificacaoFinal", 0.0) = 0 Then
                        Dim anoLetivoInicio = New CursoServiceNew().GetAnoLetivoParaPortaria235("", False) 'incluindo o anoLetivo atual
                        Dim _TWS As New TurmaWebService()
                        If _TWS.GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(_row.Try("Pk_OfertaCurricular", 0), 0, 0) >= anoLetivoInicio Then : Continue For : End If
                    End If
                End If
                Dim DadosModulos = _matriculaService.DaModulosMatriculaDisciplinaDosAnosTurmas(CInt(_row("PK_LinhaMatricula")), CInt(_row("Pk_OfertaCurricular")), IDAluno, CInt(_row("Pk_Disciplina")), OrdemNaturalModulos, AnoCurricular123)
                ' Rows are emitted in the order set by this comparator.
                DadosModulos.Sort(New ComparadorDTOMatriculaDeAlunoEmModulo)
                'x Linhas
                Dim nLinhas As Integer = Len(NomeDisciplina) / 28
                Dim nModulos As Integer = 1
                If nLinhas > 0 Then
                    ' The count of graded modules is divided by twice the line count. For example,
                    ' 10 graded modules with nLinhas 2 gives 2.5, which rounds to 2.
                    nModulos = ((From item In DadosModulos Where item.Nota > 0).Count) / (2 * nLinhas)
                Else
                    nModulos = ((From item In DadosModulos Where item.Nota > 0).Count) / 2
                End If

                ' When the result is above 1, that many line breaks go before the discipline name.
                ' Every row of this discipline then repeats the same prefixed name.
                If nModulos > 1 Then
                    For n = 1 To nModulos
                        NomeDisciplina = vbCrLf & NomeDisciplina
                    Next
                End If

                For Each row In DadosModulos
                    ' A Nothing grade on a numeric field compares equal to zero, so both checks
                    ' skip ungraded modules.
                    If row.Nota = Nothing OrElse row.Nota = 0.0 Then Continue For
                    If row.FK_SituacaoModulo = TipoSituacaoClassificacao.NaoConsiderada Then Continue For
                    Dim DataNota As String = ""
                    ' The date column falls back to an empty string when the value is DBNull or
                    ' only spaces.
                    If Not row.DataNota Is DBNull.Value Then
                        If Not Trim(row.DataNota) = "" Then
                            DataNota = row.DataNota
                        End If
                    End If

                    ' The curricular year is looked up separately for each module, so each kept
                    ' module costs one call.
                    Dim AnoModulo = _moduloService.DaAnoDoModulo(row.Pk_LinhaMatriculaModulo, AnoCurricular123)

                    ' Values follow the column order Processo, Nome, Disciplina, Ano,
                    ' NumeroModulo, NomeModulo, Nota, DataNota. The grade is stored as text
                    ' through CStr.
                    _data.Rows.Add(NumeroProcesso, NomeAluno, NomeDisciplina, AnoModulo, row.Codigo, row.NomeModulo, CStr(row.Nota), DataNota)
                    _data.AcceptChanges()
                Next
            End If
        Next

        Return _data
    End Function

#End Region

#End Region

End Class
End Namespace
