' These routines copy course contract clauses into another course and year range, list the
' disciplines taught in a school year, total hour loads and teaching periods, and look up the
' ComponenteFormacao and GrupoOpcaoDisciplinar of an offer or matrix. They also build the
' per-level class triples of a course. Most queries follow the same inner-join chain OfertaTurno →
' OfertaCurricular → DistribuicaoCurricular → MatrizCurricular → Disciplina, built with the
' SubSonic query builder and read from the first table of the returned DataSet. The methods keep
' no shared state, so they can be called in any order. DaLista3TurmasDoCurso returns IDs in level
' slots 1, 2 and 3, the same triple shape that DaTotalCargaHorariaCurso takes as IDTurma1,
' IDTurma2 and IDTurma3.
Imports System
Imports System.Collections.Generic
Imports SubSonic
Imports System.Data
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Extensions.Data


Namespace DAL
Partial Public Class CursoService


#Region " Métodos Públicos "

    ''' <summary>
    ''' Duplicates every contract clause of the source course, for one school and one
    ''' AnoLectivoInicio/AnoLectivoFim pair, onto IDNovoCurso with the new year range. An empty
    ''' match saves nothing.
    ''' </summary>
    Public Sub CopiaContratosCursoExistente(ByVal IDCursoOrigem As Integer, ByVal IDNovoCurso As Integer,
                                            ByVal AnoLectivoInicio As Integer, ByVal AnoLectivoFim As Integer,
                                            ByVal IDEscola As Integer,
                                            ByVal NovoAnoInicio As Integer, ByVal NovoAnoFim As Integer,
                                            ByVal UtilizadorLOG As String)
        Dim myList As New List(Of DTOContratos)

        ' All four filters must match exactly, so a clause stored under a different year pair or
        ' school is not copied. Ordering by primary key saves the copies in the same order the
        ' originals were created.
        Dim Contratos As DataSet = DB.Select().From(CursoContratoFormacao.Schema) _
                    .Where(CursoContratoFormacao.Columns.Fk_Curso).IsEqualTo(IDCursoOrigem) _
                    .And(CursoContratoFormacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                    .And(CursoContratoFormacao.Columns.AnoLectivoInicio).IsEqualTo(AnoLectivoInicio) _
                    .And(CursoContratoFormacao.Columns.AnoLectivoFim).IsEqualTo(AnoLectivoFim) _
                    .OrderAsc(CursoContratoFormacao.Columns.Pk_CursoContratoFormacao) _
                    .ExecuteDataSet

        ' Each source row becomes a separate CursoContratoFormacao record, and each is saved on
        ' its own with UtilizadorLOG.
        For Each row As DataRow In Contratos.Tables(0).Rows
            Dim cont As New CursoContratoFormacao(0)
            cont.Fk_Curso = IDNovoCurso
            cont.Fk_Escola = IDEscola
            ' CStr needs Clausula, TituloClausula and Contrato to be non-null; a DBNull value in
            ' any of them throws InvalidCastException and stops the loop.
            cont.Clausula = CStr(row("Clausula"))
            cont.TituloClausula = CStr(row("TituloClausula"))
            cont.Contrato = CStr(row("Contrato"))
            ' Only the course key and the year range change; the school and the clause texts are
            ' carried over unchanged.
            cont.AnoLectivoInicio = NovoAnoInicio
            cont.AnoLectivoFim = NovoAnoFim
            cont.Save(UtilizadorLOG)
        Next

    End Sub

    ''' <summary>
    ''' Returns one DTODisciplinasTurma per discipline that has an offer with CargaHoraria &gt; 0 in
    ''' AnoLectivo and whose matrix has a distribution in IDEscola. A non-empty ListaFaltas further
    ''' limits the result to disciplines with recorded absences of those types.
    ''' </summary>
    Public Function DaListaDisciplinasAnoLectivo_Com_Sem_FiltroFaltas(AnoLectivo As Integer, IDEscola As Integer, ListaFaltas As List(Of Integer)) As List(Of DTODisciplinasTurma)
        Dim ListaDisciplinas As New List(Of DTODisciplinasTurma)

        Dim IDDisciplinaAnterior As Integer = 0

        Dim TemposAtribuidos As New DataSet()


        ' An empty list means no absence filter. Otherwise the extra inner joins down to
        ' TempoTipoFaltum drop every discipline with no absence row of a listed type.
        If ListaFaltas.Count = 0 Then
            TemposAtribuidos = DB.Select(New SubSonic.Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Disciplina.SiglaColumn, "Sigla", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(OfertaCurricular.CargaHorariaColumn, AggregateFunction.GroupBy)) _
                .From(Disciplina.Schema) _
                .InnerJoin(MatrizCurricular.Fk_DisciplinaColumn, Disciplina.Pk_DisciplinaColumn) _
                .InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn) _
                .InnerJoin(OfertaCurricular.Fk_DistribuicaoCurricularColumn, DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                .And(OfertaCurricular.Columns.CargaHoraria).IsGreaterThan(0) _
                .And(Disciplina.Columns.Pk_Disciplina).In(DB.Select(MatrizCurricular.Columns.Fk_Disciplina).From(MatrizCurricular.Schema).InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn).Where(DistribuicaoCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola)) _
                .OrderAsc(Disciplina.Columns.NomeExtenso) _
                .ExecuteDataSet()
        Else
            ' Grouping also by Fk_TipoFalta can return several rows per discipline, one per
            ' absence type, CargaHoraria and component; the loop below collapses them.
            TemposAtribuidos = DB.Select(New SubSonic.Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Disciplina.SiglaColumn, "Sigla", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(OfertaCurricular.CargaHorariaColumn, AggregateFunction.GroupBy),
                                         New SubSonic.Aggregate(TempoTipoFaltum.Fk_TipoFaltaColumn, AggregateFunction.GroupBy)) _
                .From(Disciplina.Schema) _
                .InnerJoin(MatrizCurricular.Fk_DisciplinaColumn, Disciplina.Pk_DisciplinaColumn) _
                .InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn) _
                .InnerJoin(OfertaCurricular.Fk_DistribuicaoCurricularColumn, DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                .InnerJoin(LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                .And(OfertaCurricular.Columns.CargaHoraria).IsGreaterThan(0) _
                .And(TempoTipoFaltum.Columns.Fk_TipoFalta).In(ListaFaltas) _
                .And(Disciplina.Columns.Pk_Disciplina).In(DB.Select(MatrizCurricular.Columns.Fk_Disciplina).From(MatrizCurricular.Schema).InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn).Where(DistribuicaoCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola)) _
                .OrderAsc(Disciplina.Columns.NomeExtenso) _
                .ExecuteDataSet()
        End If
        ' Rows of one discipline must be adjacent for this de-duplication to work, and the
        ' ordering by NomeExtenso provides that while names are distinct. For example, rows (5,
        ' CargaHoraria 4), (5, CargaHoraria 6), (7, …) yield disciplines 5 and 7.
        For Each qrRow As DataRow In TemposAtribuidos.Tables(0).Rows
            ' IDDisciplinaAnterior starts at 0, so the first row is always added unless its ID is
            ' 0. When a discipline has more than one component, only the component of its first
            ' row is kept.
            If IDDisciplinaAnterior <> CInt(qrRow("IDDisciplina")) Then
                Dim CF As Integer = 0
                ' A discipline whose matrix has no component gets CF = 0. The other DTO fields are
                ' filled with zeros and empty strings.
                If Not qrRow("IDComponenteFormacao") Is DBNull.Value Then
                    CF = CInt(qrRow("IDComponenteFormacao"))
                End If
                ListaDisciplinas.Add(New DTODisciplinasTurma(CInt(qrRow("IDDisciplina")), CStr(qrRow("Disciplina")), 0, 0, 0, "", "", 0, 0, CStr(qrRow("Sigla")), CF))
            End If
            IDDisciplinaAnterior = CInt(qrRow("IDDisciplina"))
        Next
        Return ListaDisciplinas
    End Function

    ''' <summary>
    ''' Sums the offer CargaHoraria of the current class, counting each GrupoOpcaoDisciplinar once.
    ''' The distribution year (Ano) is taken from which slot IDTurmaActual occupies among IDTurma1
    ''' to IDTurma3.
    ''' </summary>
    Public Function DaTotalCargaHorariaCurso(IDTurmaActual As Integer, IDTurma1 As Integer, IDTurma2 As Integer, IDTurma3 As Integer) As Double
        Dim qrDadosCargaHoraria As New DataSet

        ' Fetches one row per matrix offered to IDTurmaActual, in Ordem sequence. That sequence
        ' matters because the group check below only compares each row with the previous group
        ' counted.
        qrDadosCargaHoraria = DB.Select(New SubSonic.Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(Disciplina.NomeExtensoColumn, "Nome", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(OfertaCurricular.OrdemColumn, "Ordem", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(DistribuicaoCurricular.Fk_MatrizCurricularColumn, "IDMatrizCurricular", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(MatrizCurricular.CargaHorariaTotalColumn, "CargaHoraria", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn, "Grupo", AggregateFunction.GroupBy), _
                                        New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)) _
                    .From(OfertaCurricular.Schema) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                    .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurmaActual) _
                    .OrderAsc(OfertaCurricular.Columns.Ordem) _
                    .ExecuteDataSet

        Dim myCargaHoraria As Double = 0
        Dim GrupoDisciplina As Integer = 0

        Dim temDados As Double = 0
        Dim Ano As Integer = 0
        ' Select Case True takes the first slot that matches, so if two slots hold the same ID the
        ' lower year wins. If no slot matches, Ano stays 0 and the per-row query only finds
        ' distributions with Ano = 0.
        Select Case True

            Case IDTurmaActual = IDTurma1
                Ano = 1

            Case IDTurmaActual = IDTurma2
                Ano = 2

            Case IDTurmaActual = IDTurma3
                Ano = 3

        End Select

        ' Runs one extra query per matrix row to read the offer CargaHoraria for that matrix,
        ' class and year. The CargaHoraria column read above from the matrix is not the one summed
        ' here.
        For Each row As DataRow In qrDadosCargaHoraria.Tables(0).Rows
            Dim qrCargaHUC As DataSet = DB.Select(OfertaCurricular.Columns.CargaHoraria) _
                            .From(OfertaCurricular.Schema) _
                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                            .Where(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).IsEqualTo(row("IDMatrizCurricular")) _
                            .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurmaActual) _
                            .And(DistribuicaoCurricular.Columns.Ano).IsEqualTo(Ano) _
                            .ExecuteDataSet

            ' A null CargaHoraria is skipped. A row with no group is always added. A grouped row
            ' is added only if its group differs from the last grouped row counted and its load is
            ' non-zero.
            For Each r As DataRow In qrCargaHUC.Tables(0).Rows
                If r(OfertaCurricular.Columns.CargaHoraria) IsNot DBNull.Value Then
                    If row("Grupo") Is DBNull.Value Then
                        myCargaHoraria += CDbl(r(OfertaCurricular.Columns.CargaHoraria))
                    Else
                        ' Example in Ordem sequence: A (no group, 3), B (group 4, 2), C (group 4,
                        ' 2), D (group 5, 3) gives 3 + 2 + 3 = 8. A row with no group does not
                        ' reset GrupoDisciplina. A group ID of 0 equals the starting value and is
                        ' never counted.
                        If GrupoDisciplina <> CType(row("Grupo"), Integer) And CType(r(OfertaCurricular.Columns.CargaHoraria), Double) <> 0 Then
                            myCargaHoraria += CDbl(r(OfertaCurricular.Columns.CargaHoraria))
                            GrupoDisciplina = CType(row("Grupo"), Integer)
                        End If
                    End If
                End If
            Next
        Next

        Return myCargaHoraria

    End Function

    ''' <summary>
    ''' Totals the teaching periods of one discipline and component across a set of classes. The sum
    ''' is either converted from offer minutes per class or taken directly from module period
    ''' counts, then rounded up.
    ''' </summary>
    Public Function DaTotalTemposDisciplinaTurma(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, IDComponenteFormacao As Integer, ValorFormulaParaMinutosTempoLectivo As Dictionary(Of Integer, Double), TotalFaltasPorAnoLectivo As Boolean, IDEscola As Integer, VFormulaPorDefeito As Double, SumariosPorInicioFim As Boolean) As Double
        Dim TotalCargaHorariaDisciplina As New DataSet
        Dim TotalTempos As Double = 0
        Dim ListaTurmasEscola As New List(Of Integer)
        Dim myTurmaService As New TurmaService
        Dim myUtilService As New UtilService

        'se for para ir buscar a carga horaria do ano lectivo em vez da turma actual
        If TotalFaltasPorAnoLectivo = False Then
            ' With TotalFaltasPorAnoLectivo False, the class set comes from the TurmaService
            ' lookup for IDTurma and IDEscola. With True, it is just IDTurma.
            ListaTurmasEscola = myTurmaService.DaLista3TurmasCurso(IDTurma, IDEscola)
        Else
            ListaTurmasEscola.Add(IDTurma)
        End If

        ' SumariosPorInicioFim selects the source: summed OfertaCurricular.CargaHoraria per class,
        ' which is converted to periods below, or summed DistribuicaoModulo.CargaHorariaTempos per
        ' class, which is already counted in periods.
        If SumariosPorInicioFim Then
            TotalCargaHorariaDisciplina = DB.Select(New SubSonic.Aggregate(OfertaCurricular.CargaHorariaColumn, "CargaHoraria", AggregateFunction.Sum), New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)) _
            .From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(OfertaCurricular.Columns.Fk_Turma).In(ListaTurmasEscola) _
            .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
            .ExecuteDataSet

        Else
            ' The inner join to DistribuicaoModulo drops offers that have no modules, so those
            ' classes contribute nothing in this mode.
            TotalCargaHorariaDisciplina = DB.Select(New SubSonic.Aggregate(DistribuicaoModulo.CargaHorariaTemposColumn, "CargaHoraria", AggregateFunction.Sum), New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)) _
            .From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
            .Where(OfertaCurricular.Columns.Fk_Turma).In(ListaTurmasEscola) _
            .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
            .ExecuteDataSet
        End If


        For Each row As DataRow In TotalCargaHorariaDisciplina.Tables(0).Rows
            ' Both values are read through Try with 0 as the fallback. One row arrives per class,
            ' because of the GroupBy on Fk_Turma.
            Dim CargaHoraria As Double = row.Try(Of Double)("CargaHoraria", 0)
            Dim IDTurmaModulo As Integer = row.Try("IDTurma", 0)

            If SumariosPorInicioFim Then
                ' The minutes per period can differ by class; UtilService resolves it from the
                ' dictionary, with VFormulaPorDefeito passed along. A result of 0 skips that class
                ' entirely.
                Dim TempoLectivoTurma As Double = myUtilService.DaValorFormulaParaMinutosTempoLectivo(IDTurmaModulo, ValorFormulaParaMinutosTempoLectivo, VFormulaPorDefeito)
                If TempoLectivoTurma = 0 Then Continue For
                ' CInt rounds CargaHoraria to the nearest integer before dividing, and the ceiling
                ' is applied per class. For example, 100 / 45 = 2.22 gives 3, and two such classes
                ' give 6 rather than the 5 from ceiling(200 / 45).
                TotalTempos += Math.Ceiling(CInt(CargaHoraria) / If(TempoLectivoTurma = 0, 1, TempoLectivoTurma))
            Else
                TotalTempos += CargaHoraria
            End If
        Next

        ' The final ceiling matters only for module sums with fractions, turning 12.5 into 13. In
        ' the minutes branch every term is already whole.
        Return Math.Ceiling(TotalTempos)
    End Function

    ''' <summary>
    ''' Converts the CargaHoraria of the offer behind one OfertaTurno into periods of
    ''' ValorFormulaParaMinutosTempoLectivo minutes. An offer with no load gives 0.
    ''' </summary>
    Public Function DaTotalTemposDisciplinaTurma(ByVal IDOfertaTurno As Integer, ByVal ValorFormulaParaMinutosTempoLectivo As Double) As Double
        Dim MyOT As New OfertaTurno(IDOfertaTurno)
        Dim MyCR As New OfertaCurricular(MyOT.Fk_OfertaCurricular)
        If MyCR.CargaHorariaHasValue Then
            ' Rounding to two decimals before the ceiling absorbs tiny excesses. 100 / 45 = 2.2222
            ' becomes 2.22 and then 3, while 90.004 / 45 = 2.00009 becomes 2.00 and stays 2.
            Return Math.Ceiling(Math.Round(MyCR.CargaHoraria / ValorFormulaParaMinutosTempoLectivo, 2))
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Follows OfertaTurno → OfertaCurricular → DistribuicaoCurricular → MatrizCurricular and
    ''' returns the first row's Fk_ComponenteFormacao, or 0 when the chain finds nothing.
    ''' </summary>
    Public Function DaIDComponenteFormacaoPelaOfertaTurno(ByVal IDOfertaTurno As Integer) As Integer
        Dim myQuery As DataSet

        myQuery = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao).From(OfertaTurno.Schema).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno).ExecuteDataSet

        ' CType on a null component throws InvalidCastException, unlike the group lookups below,
        ' which read through Try.
        If myQuery.Tables(0).Rows.Count <> 0 Then
            Return CType(myQuery.Tables(0).Rows(0)(0), Integer)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Same lookup as the OfertaTurno version but starting one step later, at the OfertaCurricular
    ''' key. It returns 0 when there is no row.
    ''' </summary>
    Public Function DaIDComponenteFormacaoPelaOfertaCurricular(ByVal IDOfertaCurricular As Integer) As Integer
        Dim myQuery As DataSet

        myQuery = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).ExecuteDataSet

        If myQuery.Tables(0).Rows.Count <> 0 Then
            Return CType(myQuery.Tables(0).Rows(0)(0), Integer)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Loads the matrix record by key and returns its component directly, without the join chain.
    ''' </summary>
    Public Function DaIDComponenteFormacaoPelaMatrizCurricular(ByVal IDMatriz As Integer) As Integer
        Dim MyMC As New MatrizCurricular(IDMatriz)
        Return MyMC.Fk_ComponenteFormacao
    End Function

    ''' <summary>
    ''' Same join chain as the component lookup, returning Fk_GrupoOpcaoDisciplinar. Both no row and
    ''' the Try fallback give 0, so callers cannot tell a missing offer from an ungrouped one.
    ''' </summary>
    Public Function DaIDGrupoOpcaoDisciplinarPelaOfertaTurno(ByVal IDOfertaTurno As Integer) As Integer
        Dim myQuery As DataSet

        myQuery = DB.Select(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar).From(OfertaTurno.Schema).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno).ExecuteDataSet

        If myQuery.Tables(0).Rows.Count <> 0 Then
            ' Try with a fallback of 0 is used here, so a null group is read through the extension
            ' rather than cast directly.
            Return myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0)
        Else
            Return 0
        End If
    End Function

    Public Function DaIDGrupoOpcaoDisciplinarPelaOfertaCurricular(ByVal IDOfertaCurricular As Integer) As Integer
        Dim myQuery As DataSet
        myQuery = DB.Select(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).ExecuteDataSet
        If myQuery.Tables(0).Rows.Count <> 0 Then
            Return myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0)
        Else
            Return 0
        End If
    End Function

    Public Function DaIDGrupoOpcaoDisciplinarPelaMatrizCurricular(ByVal IDMatriz As Integer) As Integer
        Dim MyMT As New MatrizCurricular(IDMatriz)
        Return MyMT.Fk_GrupoOpcaoDisciplinar
    End Function

    ''' <summary>
    ''' Fetches component and group in one query instead of two separate lookups. It returns (0, 0)
    ''' when the OfertaTurno has no matching chain.
    ''' </summary>
    Public Function DaIDComponenteMaisIDGrupoPelaOfertaTurno(ByVal IDOfertaTurno As Integer) As System.Tuple(Of Integer, Integer)
        Dim myQuery As DataSet

        myQuery = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao, MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar).From(OfertaTurno.Schema).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno).ExecuteDataSet

        If myQuery.Tables(0).Rows.Count <> 0 Then
            ' Each tuple item is read with Try and a fallback of 0, so either item can be 0
            ' independently of the other.
            Return Tuple.Create(myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_ComponenteFormacao, 0), myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0))
        Else
            Return Tuple.Create(0, 0)
        End If
    End Function

    ''' <summary>
    ''' Tuple variant starting at the OfertaCurricular key, with the same (0, 0) result when no row
    ''' matches.
    ''' </summary>
    Public Function DaIDComponenteMaisIDGrupoPelaOfertaCurricular(ByVal IDOfertaCurricular As Integer) As System.Tuple(Of Integer, Integer)
        Dim myQuery As DataSet

        myQuery = DB.Select(MatrizCurricular.Columns.Fk_ComponenteFormacao, MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).ExecuteDataSet

        If myQuery.Tables(0).Rows.Count <> 0 Then
            Return Tuple.Create(myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_ComponenteFormacao, 0), myQuery.Tables(0).Rows(0).Try(MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0))
        Else
            Return Tuple.Create(0, 0)
        End If
    End Function

    ''' <summary>
    ''' Tuple variant read straight from the loaded MatrizCurricular record, so no join is involved.
    ''' </summary>
    Public Function DaIDComponenteMaisIDGrupoPelaMatrizCurricular(ByVal IDMatriz As Integer) As System.Tuple(Of Integer, Integer)
        Dim MyMT As New MatrizCurricular(IDMatriz)
        Return Tuple.Create(MyMT.Fk_ComponenteFormacao, MyMT.Fk_GrupoOpcaoDisciplinar)
    End Function

    ''' <summary>
    ''' Returns class IDs in groups of three (levels 10, 11 and 12) for each offer number of IDCurso
    ''' in AnoLectivo at IDEscola. Two offer numbers give six entries, and no match gives [0, 0, 0].
    ''' </summary>
    Public Function DaLista3TurmasDoCurso(ByVal AnoLectivo As Integer, ByVal IDEscola As Integer, ByVal IDCurso As Integer) As List(Of Integer)
        Dim ListaTurmas As New List(Of Integer)
        Dim IDTurma1 As Integer = 0
        Dim IDTurma2 As Integer = 0
        Dim IDTurma3 As Integer = 0

        ' Groups by NumeroOfertaCurso so each offer number appears once per course, year and
        ' school. The school comes from OfertaCurricular.Fk_Escola.
        Dim qrCursos As DataSet = DB.Select(New SubSonic.Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.GroupBy), _
                                            New SubSonic.Aggregate(Curso.Pk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy), _
                                            New SubSonic.Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), _
                                            New SubSonic.Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy), _
                                            New SubSonic.Aggregate(OfertaCurricular.Fk_EscolaColumn, "Escola", AggregateFunction.GroupBy), _
                                            New SubSonic.Aggregate(Curso.Fk_SistemaEnsinoColumn, AggregateFunction.GroupBy)) _
                    .From(Turma.Schema) _
                    .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                    .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                    .And(Curso.Columns.Pk_Curso).IsEqualTo(IDCurso) _
                    .OrderAsc(Curso.Columns.Nome) _
                    .ExecuteDataSet

        ' The school filter runs in memory on the DataTable through a Select expression built from
        ' the integer IDEscola, not in the SQL.
        For Each rowCurso As DataRow In qrCursos.Tables(0).Select("Escola = " & CStr(IDEscola))
            ' Classes are matched by offer number alone, with no year or school condition. The
            ' OrdemNoNivel ordering places higher levels later.
            Dim qrTurmas As DataSet = DB.Select(Turma.Columns.AnoLectivo, Turma.Columns.Pk_Turma, NomeAnoEscolar.Columns.OrdemNoNivel) _
                            .From(Turma.Schema) _
                            .InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn) _
                            .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(rowCurso("Oferta")) _
                            .OrderAsc(NomeAnoEscolar.Columns.OrdemNoNivel) _
                            .ExecuteDataSet

            ' The slots are reset for each offer, so a level missing from one offer does not
            ' inherit the previous offer's class.
            IDTurma1 = 0
            IDTurma2 = 0
            IDTurma3 = 0

            For Each rowTurma As DataRow In qrTurmas.Tables(0).Rows
                ' Grade levels 10, 11 and 12 fill slots 1, 2 and 3, and other levels are ignored.
                ' If an offer has two classes at the same level, the last one read wins. A level
                ' that is not found leaves its slot at 0.
                Select Case CInt(rowTurma(NomeAnoEscolar.Columns.OrdemNoNivel))
                    Case 10
                        IDTurma1 = CInt(rowTurma(Turma.Columns.Pk_Turma))
                    Case 11
                        IDTurma2 = CInt(rowTurma(Turma.Columns.Pk_Turma))
                    Case 12
                        IDTurma3 = CInt(rowTurma(Turma.Columns.Pk_Turma))
                End Select
            Next

            ' Slot order is fixed: level 10, then 11, then 12. The triple is added even when all
            ' three are 0.
            ListaTurmas.Add(IDTurma1)
            ListaTurmas.Add(IDTurma2)
            ListaTurmas.Add(IDTurma3)
        Next

        ' Padding an empty result keeps at least three entries, so callers can index positions 0
        ' to 2 without a bounds check.
        If ListaTurmas.Count = 0 Then
            ListaTurmas.Add(0)
            ListaTurmas.Add(0)
            ListaTurmas.Add(0)
        End If

        Return ListaTurmas
    End Function



#End Region

End Class
End Namespace
