' Builds report tables for student printouts. The obsolete intercalar synthesis entry forwards to
' P051I. The absence register lists one student's absences for an enrolment between two dates, one
' row per absence time slot. Each row gets a module label, a summary of counts per absence letter
' and the school-year period it falls in. The register method runs an absence query and a
' module-ordering query, fills the result while walking the absences sorted by discipline, then
' makes a second pass over the finished rows to set Periodo from the year's three period date
' ranges.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Shared
Imports BriteRix.DALDTOs
Imports InovarServices.Profissional
Imports SisoDb
Imports SubSonic

Namespace DAL
Partial Public Class ImpressoesServiceNew

#Region "    ACHO QUE TERMINADA - Síntese Intercalar"

    ''' <summary>
    ''' Passes every argument through unchanged to Scope.P051I. It inserts 0 before IncluirFCT and
    ''' appends False and 0 after it, so callers of this wrapper can never set those trailing
    ''' arguments.
    ''' </summary>
    <Obsolete("Usar InovarServices.Profissional.P051I.ImprimirSintesesAluno_Intercalar")>
    Function ImprimirSintesesAluno_Intercalar(ByVal IDTurma As Integer, IDEscola As Integer, ByVal IDAluno As Integer, ByVal DataInicio As Date, ByVal DataFim As Date,
                              ByVal OrdemNaturalModulos As Boolean, ByVal NotasDoAnoLectivo As Boolean,
                                              ByVal ListaDisc As List(Of DTODisciplinasTurma),
                                              ByVal ValorFormulaParaMinutosTempoLectivo As Double,
                                              ByVal MostrarModulosSoComNotas As Boolean,
                                              ByVal AnoCurricular123 As Boolean,
                                              ByVal MostraObservacoesDocente As Boolean,
                                              ByVal MostraEstrategias As Boolean, ByVal MostraDificuldades As Boolean,
                                              ByVal CodigoEscolaMISI As String,
                                              ByVal FKSinteseIntercalarMomento As String,
                                              IncluirFCT As Boolean) As DataTable

        Return Scope.P051I.ImprimirSintesesAluno_Intercalar(IDTurma, IDEscola, IDAluno, DataInicio, DataFim, OrdemNaturalModulos, NotasDoAnoLectivo, ListaDisc, ValorFormulaParaMinutosTempoLectivo, MostrarModulosSoComNotas, AnoCurricular123, MostraObservacoesDocente, MostraEstrategias, MostraDificuldades, CodigoEscolaMISI, FKSinteseIntercalarMomento, 0, IncluirFCT, False, 0)

    End Function
#End Region


    ''' <summary>
    ''' Returns one row per absence time slot of the enrolment between DataInicio and DataFim.
    ''' Student name, process number and the TotalFaltas summary are repeated on every row. Periodo
    ''' is 1, 2 or 3 when the date falls in a school-year period, otherwise 0.
    ''' </summary>
    Public Function ImprimirRegistoFaltasAluno_V2(ByVal IDMatricula As Integer, ByVal IDAluno As Integer, ByVal IDTurma As Integer, ByVal OrdemModulosANQ As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal DataInicio As DateTime, ByVal DataFim As DateTime) As DataTable

        Dim ServicoFaltas As New FaltasService
        Dim dt As New DataTable
        ' The class's school year decides later whether slot start and end hours are passed to the
        ' module lookup: only from 2020 on.
        Dim DTTurma As New Turma(IDTurma)
        Dim anoLectivoTurma As Integer = DTTurma.AnoLectivo

        dt.Columns.Add("Nome", GetType(String))
        dt.Columns.Add("NumProcesso", GetType(Integer))
        dt.Columns.Add("Data", GetType(DateTime))
        dt.Columns.Add("Disciplina", GetType(String))
        dt.Columns.Add("Modulo", GetType(String))
        dt.Columns.Add("Faltas", GetType(String))
        ' The Tempos type follows the row-filling branch. Integer holds the raw Tempo value;
        ' Double holds the slot length in hours, e.g. 1.5.
        dt.Columns.Add("Tempos", If(Not SumariosPorHoraInicioFim, GetType(Integer), GetType(Double)))
        ' Every row is added with 0 here; the period pass at the end overwrites it only when the
        ' school-year dates are found.
        dt.Columns.Add("Periodo", GetType(Integer))
        dt.Columns.Add("TotalFaltas", GetType(String))
        dt.Columns.Add("HoraInicioTermo", GetType(String))
        dt.Columns.Add("NumOrdemTurma", GetType(Integer))

        dt.AcceptChanges()

        Dim DTAluno As New Entidade
        DTAluno.LoadAluno(IDAluno)

        Dim NomeAluno As String = DTAluno.Nome
        Dim nProcesso As Integer = DTAluno.Processo

        ' The query joins each absence to its enrolment line, the per-type time slots, the absence
        ' letter, and the offer chain up to the curricular matrix and discipline. Selecting the
        ' slot key means one result row per slot.
        Dim strSQL As String = DB.Select(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName & " AS Data ",
                               TipoFaltum.LetraColumn.QualifiedName & " AS Falta ",
                               Disciplina.NomeExtensoColumn.QualifiedName & " AS Disciplina ",
                               TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & " AS IDTempo ",
                               TempoTipoFaltum.TempoColumn.QualifiedName & " AS Tempo ",
                               MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " AS IDDisciplina ",
                               MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " AS IDComponenteFormacao ",
                               Matricula.NumeroOrdemTurmaColumn.QualifiedName,
                               LinhaMatricula.Fk_MatriculaColumn.QualifiedName,
                               TempoTipoFaltum.HoraInicioColumn.QualifiedName,
                               TempoTipoFaltum.HoraTermoColumn.QualifiedName).
        From(LinhaMatriculaFaltum.Schema).
        InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn).
        InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn).
        InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn).
        InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
        InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
        InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
        InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
        InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).
        InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).BuildSqlStatement()

        ' IDMatricula is sent as a parameter. The date bounds are cut to whole days and inlined
        ' through SQLIsBetween, so both ends include the full day.
        strSQL += "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
        ' The GROUP BY names every selected column (two of them twice) plus the slot key. It
        ' therefore merges only identical rows and does not sum slots.
        strSQL += "GROUP BY " & LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName & ", " & TipoFaltum.LetraColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & " ,"
        strSQL += TempoTipoFaltum.TempoColumn.QualifiedName & ", " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", "
        strSQL += Matricula.NumeroOrdemTurmaColumn.QualifiedName & ", " & LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName & ", " & Matricula.NumeroOrdemTurmaColumn.QualifiedName & ", "
        strSQL += LinhaMatricula.Fk_MatriculaColumn.QualifiedName & ", " & TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " "
        strSQL += "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

        Dim dtFaltas As DataTable = SQL.Q(BdItem.Principal, strSQL,
                                     SQL.Parameter("IDMatricula", IDMatricula))

        ' Holds distinct module, Ordem and discipline triples for the enrolment's module lines. It
        ' is read only when OrdemModulosANQ is False, to turn a module id into its Ordem.
        Dim dsDist As DataSet = DB.Select("DISTINCT " & DistribuicaoModulo.Columns.Fk_ModuloCurricular, DistribuicaoModulo.Columns.Ordem, MatrizCurricular.Columns.Fk_Disciplina).
            From(DistribuicaoModulo.Schema).
            InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn).
            InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn).
            InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).
            InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
            InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
            InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
            Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).ExecuteDataSet()

        Dim TotalFaltas As String = ""

        ' Counts are rows, that is time slots, per letter. Letters other than I, J, M, D and P are
        ' left out of the summary.
        Dim FaltasI As Integer = dtFaltas.Select("Falta = 'I'").Length
        Dim FaltasJ As Integer = dtFaltas.Select("Falta = 'J'").Length
        Dim FaltasM As Integer = dtFaltas.Select("Falta = 'M'").Length
        Dim FaltasD As Integer = dtFaltas.Select("Falta = 'D'").Length
        Dim FaltasP As Integer = dtFaltas.Select("Falta = 'P'").Length

        ' The summary lists letters in the fixed order I, J, M, D, P and skips zero counts. For
        ' example, 3 I, 0 J and 2 M give "3(I);2(M)". With no absences it stays "".
        If FaltasI <> 0 Then
            TotalFaltas = FaltasI & "(I)"
        End If

        If FaltasJ <> 0 Then
            ' A semicolon is added only when something is already in the summary, so the string
            ' never starts with a separator.
            TotalFaltas &= IIf(Trim(TotalFaltas) = "", "", ";") & FaltasJ & "(J)"
        End If

        If FaltasM <> 0 Then
            TotalFaltas &= IIf(Trim(TotalFaltas) = "", "", ";") & FaltasM & "(M)"
        End If
        If FaltasD <> 0 Then
            TotalFaltas &= IIf(Trim(TotalFaltas) = "", "", ";") & FaltasD & "(D)"
        End If

        If FaltasP <> 0 Then
            TotalFaltas &= IIf(Trim(TotalFaltas) = "", "", ";") & FaltasP & "(P)"
        End If

        ' These five type ids are passed unchanged to every module lookup in the loop.
        Dim TiposFaltas As New List(Of Integer) From {1, 2, 3, 4, 5}

        Dim dvFaltas = dtFaltas.DefaultView
        ' Rows are added in the order of this view, by discipline name, not in the date order of
        ' the query.
        dvFaltas.Sort = "Disciplina"

        For Each FaltaCurso As DataRowView In dvFaltas


            Dim CodDisciplina As Integer = FaltaCurso("IDDisciplina")
            Dim CodCompFormacao As Integer = FaltaCurso("IDComponenteFormacao")
            Dim Data As Date = UtilService.CDateMinha(FaltaCurso("Data")).Date
            Dim IDTempo As Integer = FaltaCurso("Tempo")
            ' A missing start or end hour becomes "00:00". The same strings feed the hours
            ' calculation and the HoraInicioTermo label.
            Dim HoraIF As String = If(FaltaCurso(TempoTipoFaltum.Columns.HoraInicio) Is DBNull.Value, "00:00", FaltaCurso(TempoTipoFaltum.Columns.HoraInicio))
            Dim HoraTF As String = If(FaltaCurso(TempoTipoFaltum.Columns.HoraTermo) Is DBNull.Value, "00:00", FaltaCurso(TempoTipoFaltum.Columns.HoraTermo))
            Dim Modulo As String = ""
            ' The lookup runs for this absence's single day, which is passed as both bounds. Hours
            ' are sent only for school years from 2020; earlier years get empty strings.
            Dim Modulos As List(Of Integer) = ServicoFaltas.DaListaModulosFaltasAlunoDisciplina(IDTurma, IDMatricula, CodDisciplina, Data, Data, TiposFaltas, CodCompFormacao, IDTempo, If(anoLectivoTurma >= 2020, HoraIF, ""), If(anoLectivoTurma >= 2020, HoraTF, ""))

            ' Only the first module returned is used. With no module, Modulo stays "".
            If Modulos.Count <> 0 Then
                ' When True, the label is the module's Codigo, loaded by id. A module that does
                ' not exist leaves the label empty.
                If OrdemModulosANQ Then
                    Dim DTMod As New ModuloCurricular(Modulos(0))
                    If Not DTMod.IsNew Then
                        Modulo = DTMod.Codigo
                    End If
                Else
                    ' The match needs both module and discipline, because the same module id can
                    ' sit under more than one discipline in dsDist. If nothing matches, the label
                    ' stays "".
                    Dim dRowsView As DataRow() = dsDist.Tables(0).Select("FK_ModuloCurricular = " & Modulos(0) & " AND FK_Disciplina = " & CodDisciplina & "")
                    If dRowsView IsNot Nothing Then
                        If dRowsView.Count > 0 Then
                            Modulo = dRowsView(0).Try("Ordem", "")
                        End If
                    End If
                End If
            End If

            ' Tempos holds the slot length in hours, rounded to two decimals. For example, 08:30
            ' to 10:00 gives 1.5.
            If SumariosPorHoraInicioFim = True Then
                dt.Rows.Add(
                    NomeAluno,
                    nProcesso,
                    FaltaCurso("Data"),
                    FaltaCurso("Disciplina"),
                    Modulo,
                    "(" + CStr(FaltaCurso("Falta")) + ")",
                    Math.Round(UtilService.CalculaDiferencaEntreHoras(HoraIF, HoraTF).TotalHours, 2),
                    0,
                    TotalFaltas,
                    HoraIF + " - " + HoraTF,
                    CInt(FaltaCurso("NumeroOrdemTurma"))
                )
            Else
                ' Tempos is copied straight from the query's Tempo value, which fits the Integer
                ' column chosen for this mode.
                dt.Rows.Add(
                    NomeAluno,
                    nProcesso,
                    FaltaCurso("Data"),
                    FaltaCurso("Disciplina"),
                    Modulo,
                    "(" + CStr(FaltaCurso("Falta")) + ")",
                    FaltaCurso("Tempo"),
                    0,
                    TotalFaltas,
                    HoraIF + " - " + HoraTF,
                    CInt(FaltaCurso("NumeroOrdemTurma"))
                )
            End If

        Next


        'Primeiro vamos obter os periodos do ano lectivo da turma
        Dim dsAnoLectivo As DataSet = DB.Select(AnoLectivo.Columns.P1DataInicio, AnoLectivo.Columns.P1DataFim,
                                 AnoLectivo.Columns.P2DataInicio, AnoLectivo.Columns.P2DataFim,
                                 AnoLectivo.Columns.P3DataInicio, AnoLectivo.Columns.P3DataFim).
    From(AnoLectivo.Schema).
    InnerJoin(Turma.AnoLectivoColumn, AnoLectivo.AnoColumn).
    Where(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).ExecuteDataSet()

        ' If the class's school year is not found, this pass is skipped and every Periodo stays 0.
        If dsAnoLectivo.Tables(0).Rows.Count <> 0 Then


            ' Items are read by position, so their order must match the six columns in the select
            ' above: P1 start and end, then P2, then P3.
            Dim dt1DataInicio As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(0)).Date
            Dim dt1DataFim As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(1)).Date
            Dim dt2DataInicio As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(2)).Date
            Dim dt2DataFim As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(3)).Date
            Dim dt3DataInicio As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(4)).Date
            Dim dt3DataFim As Date = UtilService.CDateMinha(dsAnoLectivo.Tables(0).Rows(0).Item(5)).Date
            ' The three checks are inclusive on both ends and run in sequence. If ranges overlap,
            ' a later period overwrites an earlier one. A date outside every range, or a missing
            ' date read as Date.MinValue, keeps 0.
            For Each dr As DataRow In dt.Rows
                Dim dataFalta As Date = dr.Try("Data", Date.MinValue).Date
                If dataFalta >= dt1DataInicio AndAlso dataFalta <= dt1DataFim Then
                    dr("Periodo") = 1
                End If
                If dataFalta >= dt2DataInicio AndAlso dataFalta <= dt2DataFim Then
                    dr("Periodo") = 2
                End If
                If dataFalta >= dt3DataInicio AndAlso dataFalta <= dt3DataFim Then
                    dr("Periodo") = 3
                End If
                ' Each row is accepted after the edit, so the caller receives the table with no
                ' pending changes.
                dr.AcceptChanges()
            Next
        End If

        Return dt

    End Function

End Class
End Namespace
