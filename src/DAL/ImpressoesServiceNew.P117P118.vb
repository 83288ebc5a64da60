' Builds the data behind two printed reports as DataTables, with no state kept between calls.
' Imprimir_P117 works on one enrollment. It reads its corrective measures and summaries from
' EstatutoAlunoService and returns three tables in a fixed order: measures, then absences under
' the "(4)" filter, then absences under the "(1)" filter. Imprimir_P118 first builds a table of a
' class's enrollments for one discipline, module and formation component. It hands that to
' ModuloService for grades and keeps the rows with a grade above zero, writing each grade out in
' words. The result is sorted by student name or by the chosen number.
Imports System.Data.SqlClient
Imports BriteRix.DALDTOs
Imports System.Data.OleDb
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic

Namespace DAL
Partial Public Class ImpressoesServiceNew
    Inherits BaseDAL

#Region "Impressão 117 - Necessárias para alunos em Conselho de Classe"

    ''' <summary>
    ''' Returns three tables whose column layouts are fixed even when a section is switched off. A
    ''' zero IDMatrizCurricular disables matrix filtering in every section. DataInicio and DataFim
    ''' are read only when EntreDatas is True.
    ''' </summary>
    Public Function Imprimir_P117(ByVal IDMatricula As Integer, ByVal IDTurma As Integer, ByVal LTurmas3Anos As List(Of Integer), ByVal IncluirFaltasARecuperarFJ As Boolean, ByVal IncluirFaltasARecuperarFI As Boolean, ByVal Mostra3Anos As Boolean, ByVal OrdenarPorDataMedida As Boolean, ByVal ListaDisciplinas As List(Of DTODisciplinasCurso), Optional ByVal OrdemANQ As Boolean = False, Optional ByVal EntreDatas As Boolean = False, Optional ByVal DataInicio As Date = Nothing, Optional ByVal DataFim As Date = Nothing, Optional IDMatrizCurricular As Integer = 0) As List(Of DataTable)

        Dim ESDao As New EstatutoAlunoService
        Dim listTabelas As New List(Of DataTable)
        '1ª Tabela: Medidas Corretivas Aplicadas
        Dim dtMedidas As New DataTable
        ' Column order here must match the positional values in the Rows.Add call further down,
        ' since rows are added by position, not by name.
        dtMedidas.Columns.Add("DataMedida", GetType(Date))
        dtMedidas.Columns.Add("NumTempos", GetType(Integer))
        dtMedidas.Columns.Add("DatasFaltas", GetType(String))
        dtMedidas.Columns.Add("Disciplina", GetType(String))
        dtMedidas.Columns.Add("Modulos", GetType(String))
        dtMedidas.Columns.Add("Avaliação", GetType(String))
        dtMedidas.Columns.Add("Tipo", GetType(String))
        dtMedidas.Columns.Add("CampoExtra1", GetType(String))
        dtMedidas.AcceptChanges()

        '2ª Tabela: Faltas a Recuperar já realizadas
        Dim dtFJ As New DataTable
        dtFJ.Columns.Add("DataFalta", GetType(Date))
        dtFJ.Columns.Add("NumTempos", GetType(Integer))
        dtFJ.Columns.Add("Modulo", GetType(String))
        dtFJ.Columns.Add("Disciplina", GetType(String))
        dtFJ.AcceptChanges()

        '3ª Tabela: Faltas a Recuperar Injustificadas
        Dim dtFI As New DataTable
        dtFI.Columns.Add("DataFalta", GetType(Date))
        dtFI.Columns.Add("NumTempos", GetType(Integer))
        dtFI.Columns.Add("Modulo", GetType(String))
        dtFI.Columns.Add("Disciplina", GetType(String))
        dtFI.AcceptChanges()

        '// Lista de Medidas Corretivas
        Dim listaMedidas As List(Of DTOMedidasCorretivasRecuperacao) = ESDao.GetMedidasCorretivasRecuperacao(IDMatricula, 0, Mostra3Anos)

        '// Ordenação
        Dim listaMedidasOrdenada As New List(Of DTOMedidasCorretivasRecuperacao)
        If OrdenarPorDataMedida Then
            ' Date ordering parses Data_Medida through UtilService.CDateMinha rather than
            ' comparing the raw value. The alternative sorts by discipline name. OrderBy is
            ' stable, so ties keep the order returned by GetMedidasCorretivasRecuperacao.
            listaMedidasOrdenada = listaMedidas.OrderBy(Function(x) UtilService.CDateMinha(x.Data_Medida)).ToList
        Else
            listaMedidasOrdenada = listaMedidas.OrderBy(Function(x) x.Nome_Disciplina).ToList
        End If

        For Each DTOMedida As DTOMedidasCorretivasRecuperacao In listaMedidasOrdenada

            ' With a non-zero IDMatrizCurricular, measures from other curricular matrices are
            ' skipped before any summary lookup is made for them.
            If IDMatrizCurricular <> 0 AndAlso Not (DTOMedida.FK_MatrizCurricular = IDMatrizCurricular) Then
                Continue For
            End If

            '// Ajuste 24/03/2016: Somar Justificadas com Injustificadas
            Dim NumeroTemposFaltas As Integer = DTOMedida.RecupFaltas_Injust + DTOMedida.RecupFaltas_Justificadas

            '// Listas de datas e códigos de módulos das faltas da Medida Corretiva
            Dim listaDatasFaltas As New List(Of String)
            ' These lists collect unique values in first-seen order. For summaries dated A, A, B
            ' in modules M1, M2, M1, the row gets "A; B" and "M1; M2".
            Dim listaCodigosModulos As New List(Of String)

            '// Carrega Lista de Sumários
            Dim listaSumariosFaltas As List(Of DTOMedidasCorretRecupSumariosFaltas) = ESDao.GetFaltasSumariosParaRecuperar(DTOMedida.FK_Matricula, DTOMedida.FK_Turma, DTOMedida.FK_MatrizCurricular, DTOMedida, OrdemANQ, False, "")
            ' Only summaries flagged Recupera_Falta feed the measure's dates and modules. The
            ' absence sections below take the opposite set, summaries not flagged.
            For Each DTOSumarioFalta As DTOMedidasCorretRecupSumariosFaltas In listaSumariosFaltas.Where(Function(x) x.Recupera_Falta)
                If Not listaDatasFaltas.Contains(DTOSumarioFalta.Data_Sumario) Then listaDatasFaltas.Add(DTOSumarioFalta.Data_Sumario)
                If Not listaCodigosModulos.Contains(DTOSumarioFalta.Codigo_Modulo) Then listaCodigosModulos.Add(DTOSumarioFalta.Codigo_Modulo)
            Next

            ' The date-range test runs after the summary query, so summaries are still fetched for
            ' measures that end up excluded. The date part of the parsed measure date is compared
            ' with DataInicio and DataFim.
            If EntreDatas Then
                If Not UtilService.CDateMinha(DTOMedida.Data_Medida).Date.Between(DataInicio, DataFim) Then
                    Continue For
                End If
            End If

            ' NumTempos is the sum of justified and unjustified recovery counts stored on the
            ' measure. It is not the number of summaries listed in DatasFaltas, so the two can
            ' differ.
            dtMedidas.Rows.Add(DTOMedida.Data_Medida,
                               NumeroTemposFaltas,
                               String.Join("; ", listaDatasFaltas),
                               DTOMedida.Nome_Disciplina,
                               String.Join("; ", listaCodigosModulos),
                               DTOMedida.Descricao_Avaliacao,
                               DTOMedida.Tipo_Medida,
                               DTOMedida.Descricao_Modalidade)
        Next
        dtMedidas.AcceptChanges()

        '// Faltas Justificadas
        If IncluirFaltasARecuperarFJ Then
            Dim linMatService As New MatriculaService
            Dim listaPKsMatriculas3Anos As New List(Of Integer)
            ' The three-year enrollment keys are fetched only when Mostra3Anos is set, with -1
            ' removed from the returned list.
            If Mostra3Anos Then
                listaPKsMatriculas3Anos = linMatService.getPKsMatricula3Anos(IDMatricula)
                listaPKsMatriculas3Anos.Remove(-1)
            End If
            ' Each discipline in ListaDisciplinas is queried on its own, so a discipline repeated
            ' in the list produces duplicate rows.
            For Each DTODisc In ListaDisciplinas

                If IDMatrizCurricular <> 0 AndAlso Not (DTODisc.IDMatrizCurricular = IDMatrizCurricular) Then
                    Continue For
                End If

                Dim listaDTOSumarioFaltas As New List(Of DTOMedidasCorretRecupSumariosFaltas)

                ' The two calls differ only in the Boolean argument, True for the three-year view.
                ' Both pass the "(4)" filter string and no measure.
                If Mostra3Anos Then
                    '// Lista de Sumários 3 Anos
                    listaDTOSumarioFaltas = ESDao.GetFaltasSumariosParaRecuperar(IDMatricula, IDTurma, DTODisc.IDMatrizCurricular, Nothing, OrdemANQ, True, "(4)")
                Else
                    '// Lista de Sumários 1 ANO
                    listaDTOSumarioFaltas = ESDao.GetFaltasSumariosParaRecuperar(IDMatricula, IDTurma, DTODisc.IDMatrizCurricular, Nothing, OrdemANQ, False, "(4)")
                End If

                ' Disciplines without any summary add nothing to dtFJ.
                If listaDTOSumarioFaltas.Count = 0 Then Continue For
                ' Dates are distinct strings from summaries not marked Recupera_Falta. Two
                ' spellings of the same day would therefore give two rows.
                Dim listaDatasFaltas As List(Of String) = listaDTOSumarioFaltas.Where(Function(x) Not x.Recupera_Falta).Select(Function(x) x.Data_Sumario).Distinct.ToList
                For Each DataFal In listaDatasFaltas
                    Dim listaCodigosModulos As New List(Of String)
                    Dim NumeroTemposFalta As Integer = 0
                    ' Each matching summary on the date counts as one tempo. For three summaries
                    ' on one date, two in M1 and one in M2, the row gets NumTempos 3 and Modulo
                    ' "M1; M2".
                    For Each DTOSumFalta In listaDTOSumarioFaltas.Where(Function(x) Not x.Recupera_Falta AndAlso x.Data_Sumario = DataFal)
                        '// Contabiliza quantas vezes uma falta registrada na mesma data, mas.
                        NumeroTemposFalta += 1
                        If Not listaCodigosModulos.Contains(DTOSumFalta.Codigo_Modulo) Then
                            listaCodigosModulos.Add(DTOSumFalta.Codigo_Modulo)
                        End If
                    Next
                    '// Adiciona Linha
                    If NumeroTemposFalta <> 0 Then
                        ' One row per discipline and date, labelled with the discipline's
                        ' NomeExtenso.
                        dtFJ.Rows.Add(DataFal, NumeroTemposFalta, String.Join("; ", listaCodigosModulos), DTODisc.NomeExtenso)
                    End If
                Next
            Next
            dtFJ.AcceptChanges()
        End If

        '// Faltas Injustificadas
        If IncluirFaltasARecuperarFI Then

            ' Mirrors the previous block step for step. It differs only in the "(1)" filter string
            ' and in writing to dtFI.
            Dim linMatService As New MatriculaService
            Dim listaPKsMatriculas3Anos As New List(Of Integer)
            If Mostra3Anos Then
                listaPKsMatriculas3Anos = linMatService.getPKsMatricula3Anos(IDMatricula)
                listaPKsMatriculas3Anos.Remove(-1)
            End If
            For Each DTODisc In ListaDisciplinas

                If IDMatrizCurricular <> 0 AndAlso Not (DTODisc.IDMatrizCurricular = IDMatrizCurricular) Then
                    Continue For
                End If

                Dim listaDTOSumarioFaltas As New List(Of DTOMedidasCorretRecupSumariosFaltas)

                If Mostra3Anos Then
                    '// Lista de Sumários 3 Anos
                    listaDTOSumarioFaltas = ESDao.GetFaltasSumariosParaRecuperar(IDMatricula, IDTurma, DTODisc.IDMatrizCurricular, Nothing, OrdemANQ, True, "(1)")
                Else
                    '// Lista de Sumários 1 ANO
                    listaDTOSumarioFaltas = ESDao.GetFaltasSumariosParaRecuperar(IDMatricula, IDTurma, DTODisc.IDMatrizCurricular, Nothing, OrdemANQ, False, "(1)")
                End If

                If listaDTOSumarioFaltas.Count = 0 Then Continue For
                ' Same grouping as the previous section: distinct dates among summaries not
                ' flagged Recupera_Falta.
                Dim listaDatasFaltas As List(Of String) = listaDTOSumarioFaltas.Where(Function(x) Not x.Recupera_Falta).Select(Function(x) x.Data_Sumario).Distinct.ToList
                For Each DataFal In listaDatasFaltas
                    Dim listaCodigosModulos As New List(Of String)
                    Dim NumeroTemposFalta As Integer = 0
                    ' Counts summaries per date as tempos and collects their distinct module codes
                    ' in first-seen order.
                    For Each DTOSumFalta In listaDTOSumarioFaltas.Where(Function(x) Not x.Recupera_Falta AndAlso x.Data_Sumario = DataFal)
                        '// Contabiliza quantas vezes uma falta registrada na mesma data, mas.
                        NumeroTemposFalta += 1
                        If Not listaCodigosModulos.Contains(DTOSumFalta.Codigo_Modulo) Then
                            listaCodigosModulos.Add(DTOSumFalta.Codigo_Modulo)
                        End If
                    Next
                    '// Adiciona Linha
                    If NumeroTemposFalta <> 0 Then
                        dtFI.Rows.Add(DataFal, NumeroTemposFalta, String.Join("; ", listaCodigosModulos), DTODisc.NomeExtenso)
                    End If
                Next
            Next
            dtFI.AcceptChanges()
        End If

        ' Callers rely on position: index 0 is the measures, 1 the "(4)" absences, 2 the "(1)"
        ' absences. A section switched off still returns as an empty table with its columns.
        listTabelas.Add(dtMedidas)
        listTabelas.Add(dtFJ)
        listTabelas.Add(dtFI)

        Return listTabelas

    End Function

#End Region

#Region "Impressão 118 - Recuperação de Estudos"

    ''' <summary>
    ''' Returns one row per student with a positive, considered grade in the module.
    ''' NumeroOrdemProcesso picks which number fills the Processo column. OrdemPautaAlfabetica picks
    ''' the final sort. IDEscola is only passed on to ModuloService.
    ''' </summary>
    Public Function Imprimir_P118(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDModulo As Integer, ByVal CodigoNomeModulo As String, ByVal IDEscola As Integer, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal NumeroOrdemProcesso As Boolean, ByVal OrdemPautaAlfabetica As Boolean, ByVal IDComponenteFormacao As Integer) As DataTable

        Dim dt As New DataTable
        Dim EstDao As New EstatutoAlunoService
        Dim CurDao As New CursoService
        Dim UTIL As New UtilService
        Dim FaltasDAO As New FaltasService

        ' The discipline is loaded by ID only to get the NomeExtenso repeated on every output row.
        Dim Disciplina As New Disciplina(IDDisciplina)
        Dim NomeDisciplina As String = Disciplina.NomeExtenso

        Dim Modulo As New ModuloCurricular(IDModulo)

        '// Carrega IDMatrizCurricular da Disciplina e Turma
        Dim IDMatrizCurricular As Integer = CurDao.DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma, IDDisciplina, IDComponenteFormacao)

        ' Values are added to rows by position, so this column order must stay aligned with the
        ' Rows.Add call inside the grade loop.
        dt.Columns.Add("Processo", GetType(Integer))
        dt.Columns.Add("NomeAluno", GetType(String))
        dt.Columns.Add("Classificacao", GetType(String))
        dt.Columns.Add("DataNota", GetType(String))
        dt.Columns.Add("NomeDisciplina", GetType(String))
        dt.Columns.Add("NomeModulo", GetType(String))
        dt.Columns.Add("FaltasTotais", GetType(Integer))
        dt.Columns.Add("FaltasRecuperadas", GetType(Integer))
        dt.AcceptChanges()

        '// Carrega Tabela de Faltas de Cada Aluno na Tabela de Matrículas a recuperar
        Dim ds As New DataSet
        Dim dtMatriculas As New DataTable

        ' This table is the input handed to ModuloService through the DataSet. Situacao is always
        ' written as an empty string here.
        dtMatriculas.Columns.Add("IDLinhaMatricula", GetType(Integer))
        dtMatriculas.Columns.Add("FK_Aluno", GetType(Integer))
        dtMatriculas.Columns.Add("NumOrdem", GetType(Integer))
        dtMatriculas.Columns.Add("Situacao", GetType(String))
        dtMatriculas.Columns.Add("NomeAluno", GetType(String))
        dtMatriculas.Columns.Add("Processo", GetType(Integer))

        dtMatriculas.AcceptChanges()

        ' The query groups by every selected column, so join duplicates collapse. Each distinct
        ' enrollment line, student, enrollment, order number, class, situation, discipline and
        ' module combination appears once, filtered by class, discipline, formation component and
        ' module.
        Dim dsMatriculas As New DataSet

        '// Carrega Lista de Matrículas
        dsMatriculas = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy),
                                 New Aggregate(Matricula.Fk_AlunoColumn, "IDAluno", AggregateFunction.GroupBy),
                                 New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy),
                                 New Aggregate(Matricula.NumeroOrdemTurmaColumn, "NumeroOrdem", AggregateFunction.GroupBy),
                                 New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy),
                                 New Aggregate(LinhaMatricula.Fk_SituacaoMatriculaColumn, "IDSituacao", AggregateFunction.GroupBy),
                                 New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy),
                                 New Aggregate(DistribuicaoModulo.Fk_ModuloCurricularColumn, AggregateFunction.GroupBy)) _
                            .From(OfertaTurno.Schema) _
                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                            .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                           .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                           .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                           .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
                           .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo) _
                           .ExecuteDataSet()

        '// Carrega Lista de IDMatriculas para Classificações
        Dim listaMatriculas As List(Of Integer) = {-99}.ToList

        ' For each grouped row, the student entity is loaded by IDAluno, and its key, name and
        ' process number fill the enrollment table.
        For Each LinDs As DataRow In dsMatriculas.Tables(0).Rows
            Dim Aluno As New Entidade
            Aluno.LoadAluno(LinDs.Try("IDAluno", 0))
            dtMatriculas.Rows.Add(LinDs.Try("IDLinhaMatricula", 0), _
                                  Aluno.PK_Alunos, _
                                  LinDs.Try("NumeroOrdem", 0), _
                                  "", _
                                  Aluno.Nome, _
                                  Aluno.Processo)
            dtMatriculas.AcceptChanges()
            ' Enrollment IDs are gathered without repeats.
            If Not listaMatriculas.Contains(LinDs.Try("IDMatricula", 0)) Then listaMatriculas.Add(LinDs.Try("IDMatricula", 0))
        Next

        ' The enrollment table goes into a DataSet because that is the form
        ' DaListaAlunosClassificacoesModulosProfessorDataTable takes as input.
        ds.Tables.Add(dtMatriculas)

        '// Carrega Lista de Classificações
        Dim _ModuloService As New ModuloService

        Dim dtClassificacoes As DataTable = _ModuloService.DaListaAlunosClassificacoesModulosProfessorDataTable(ds, IDModulo, IDTurma, IDDisciplina, IDEscola, IDComponenteFormacao)

        Dim dr() As DataRow = Nothing
        ' The row filter keeps only grades greater than zero. Students with a zero or empty Nota
        ' are left out of the report.
        dr = dtClassificacoes.Select("Nota > 0")

        Dim listaFaltasRecuperadas As New List(Of DTOFaltasAlunoDisciplinaDiscriminado)

        For Each LinDs As DataRow In dr

            '// Verifica se a Avaliação foi calculada e ainda está ativa
            '// para ser exibida:
            If LinDs.Try("FKSituacaoModulo", 0) = TipoSituacaoClassificacao.NaoConsiderada Then Continue For

            ' CStr formats a numeric Nota with the current culture's decimal separator. A
            ' fractional part is found only when that separator is a comma. For example, "14"
            ' gives one part and "12,5" gives "12" and "5".
            Dim valorRecuperacao() As String = Split(CStr(LinDs("Nota")), ",")
            Dim strClassificacao As String = ""
            Dim IDAluno As Integer = LinDs.Try("FK_Aluno", 0)
            Dim LinhaMat As New LinhaMatricula(LinDs.Try("IDLinhaMatricula", 0))

            ' One part is written as a single number in words. Two parts become the integer part
            ' in words, then " vírgula ", then the decimal digits read as a whole number, so
            ' "12,50" reads the 50, not 5. Any other count leaves the words empty.
            If valorRecuperacao.Length = 1 Then
                strClassificacao = UTIL.PorExtenso2(CInt(valorRecuperacao(0)))
            ElseIf valorRecuperacao.Length = 2 Then
                strClassificacao = UTIL.PorExtenso2(CInt(valorRecuperacao(0))) & " vírgula " & UTIL.PorExtenso2(CInt(valorRecuperacao(1)))
            End If

            '// Tratamento em caso de DBNull:
            Dim Data As String
            ' A null or empty DataNota is written as an empty string, so the text column never
            ' holds DBNull.
            If LinDs("DataNota") Is DBNull.Value OrElse CStr(LinDs("DataNota")) = "" Then
                Data = ""
            Else : Data = CStr(LinDs("DataNota"))
            End If

            Dim FaltasTotais As Integer = 0

            '// FaltasJustificadas e Injustificadas:
            Dim listaSumariosFaltas As New List(Of DTOMedidasCorretRecupSumariosFaltas)
            Dim FaltasRecuperadas As Integer = 0

            Dim NumOrdem As Integer = 0
            ' The first output column is named Processo, but it holds the value chosen here,
            ' either the process number or the class order number.
            If NumeroOrdemProcesso Then
                NumOrdem = LinDs.Try("Processo", 0)
            Else : NumOrdem = LinDs.Try("NumOrdem", 0)
            End If

            ' The classification cell joins the raw grade and its words, for example "12,5 (…)",
            ' with the words coming from PorExtenso2.
            dt.Rows.Add(NumOrdem, _
                        LinDs.Try(Of String)("NomeAluno", ""), _
                        CStr(LinDs("Nota")) & " (" & strClassificacao & ")", _
                        Data, _
                        NomeDisciplina, _
                        CodigoNomeModulo, _
                        FaltasTotais, _
                        FaltasRecuperadas)
            dt.AcceptChanges()

        Next

        ' A non-alphabetical sort follows whichever number was placed in Processo. The Processo
        ' column is an Integer, so it sorts numerically.
        Dim dv As DataView = dt.DefaultView

        If OrdemPautaAlfabetica Then
            dv.Sort = "NomeAluno"
        Else : dv.Sort = "Processo"
        End If

        ' ToTable returns a new table in the view's sort order, which replaces the unsorted one
        ' for the caller.
        dt = dv.ToTable

        Return dt

    End Function

#End Region

End Class
End Namespace
