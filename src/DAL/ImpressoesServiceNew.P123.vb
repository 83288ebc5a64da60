' Builds the data for the P123 report, which lists each module of every discipline for one student
' enrolment, and tidies report tables that carry one line per class shift. Imprimir_P123 first
' reads the school configuration and the dates that span the three-year course. For each
' discipline it then loads modules, attendance, maximum absences, absences and recovery measures
' from the other services. It sums lesson summaries per module across the student's shifts and
' adds one row per module to a 16-column table.
' ImpressaoP098_TrataTemposFaltamTurnos_UnificarLinhas works on a table it receives: it evens out
' missing time per discipline, then puts a summary row above the shift rows of each offer and
' discipline.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs


Namespace DAL

    Partial Public Class ImpressoesServiceNew


#Region "Impressão P123"

        ''' <summary>
        ''' Returns one row per module line of the enrolment, and the rows are grouped by discipline
        ''' in the order HabilitacaoService returns them. MostraEmTempos selects lesson-period
        ''' counts instead of hours in every numeric column. OrdemANQ keeps the service's module
        ''' order, and when it is False the modules are re-sorted. The other flags and codes are
        ''' passed straight through to the services.
        ''' </summary>
        Function Imprimir_P123(ByVal FKMatricula As Integer, ByVal OrdemANQ As Boolean, ByVal MostraEmTempos As Boolean, ByVal IDEscola As Integer, ByVal ConfigAnoCurricular123 As Boolean, ByVal AnoLectParaPortaria235 As Integer, ByVal CodigoEscolaMISI As String, ByVal UsaHoraInicioHoraFim As Boolean) As DataTable

            Dim DT As New DataTable

            Dim ModuloService As New ModuloServiceNew
            Dim MatriculaService As New MatriculaServiceNew
            Dim CursoService As New CursoService

            Dim TipoPortaria As UtilService.TipoConfigMXPortaria235

            ' The portaria type is copied only for the three known values. For any other value, or
            ' when the configuration has none, TipoPortaria keeps the enum's default value.
            Dim Config As New Configuracao(Configuracao.Columns.Fk_Escola, IDEscola)

            If Config.TipoMXPortaria235HasValue Then
                Select Case Config.TipoMXPortaria235
                    Case UtilService.TipoConfigMXPortaria235.FaltasPorCurso
                        TipoPortaria = UtilService.TipoConfigMXPortaria235.FaltasPorCurso
                    Case UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                        TipoPortaria = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                    Case UtilService.TipoConfigMXPortaria235.FaltasPorModulo
                        TipoPortaria = UtilService.TipoConfigMXPortaria235.FaltasPorModulo
                    Case Else

                End Select

            End If

            ' Rows are later added by position, so any change to the order of these columns must
            ' also be made in DT.Rows.Add below.
            DT.Columns.Add("FKDisciplina", GetType(Integer))
            DT.Columns.Add("NomeDisciplina", GetType(String))
            DT.Columns.Add("Componente", GetType(String))  'ComponenteFormacao
            DT.Columns.Add("AnoLetivo", GetType(String))
            DT.Columns.Add("Modulo", GetType(String)) 'Módulo
            DT.Columns.Add("AulasPrevistas", GetType(Double))
            DT.Columns.Add("AulasAssistidas", GetType(Double))
            DT.Columns.Add("TaxaPresencas", GetType(String))
            DT.Columns.Add("MXF", GetType(Double)) 'Máximo de faltas
            DT.Columns.Add("FJ", GetType(Double))
            DT.Columns.Add("FI", GetType(Double))
            DT.Columns.Add("RFJ", GetType(Double))
            DT.Columns.Add("RFI", GetType(Double))
            DT.Columns.Add("Nota", GetType(String))
            DT.Columns.Add("DataNota", GetType(String))
            DT.Columns.Add("Ordem", GetType(Integer))

            DT.AcceptChanges()

            Dim Matricula As New Matricula(FKMatricula)

            Dim IDTurma As Integer = (New TurmaService).DaIDTurmaPelaMatricula(FKMatricula)

            Dim Turma As New Turma(IDTurma)

            'Disciplinas associadas a uma matricula tendo em conta que podem haver varias habilitações associadas
            'e é preciso identificar as habiltações certas para cada contexto (disciplinaXhabilitação)
            Dim lDTODisciplinasHabilitacoes As List(Of BriteRix.DALDTOs.DTODisciplinasHabilitacoes) = (New HabilitacaoService).DaListaDisciplinasHabilitacoes(IDTurma, Matricula.Fk_Aluno, IDEscola, CodigoEscolaMISI, "")
            ' These are the enrolment keys across the three course years. The absence query uses
            ' them so that absences from earlier years of the same course are counted as well.
            Dim PKsMatricula As List(Of Integer) = (New MatriculaService).getPKsMatricula3Anos(FKMatricula)

            ' Today's date is the fallback whenever the school year has no first-period start or
            ' third-period end set.
            Dim DataInicioP1 As DateTime = DateTime.Now.Date
            Dim DataFimP3 As DateTime = DateTime.Now.Date
            Dim lIDsTurmas As List(Of Integer)
            Dim AnoLetivo As AnoLectivo
            ' The absence window starts at P1 of the first class's school year and ends at P3 of
            ' the last class's year. The list must hold at least one class, because the index (0)
            ' otherwise throws.
            lIDsTurmas = (New TurmaService).DaLista3TurmasCurso(IDTurma, IDEscola)
            Dim PrimeiraTurma As New Turma(lIDsTurmas(0))
            AnoLetivo = New AnoLectivo(AnoLectivo.Columns.Ano, PrimeiraTurma.AnoLectivo)
            If AnoLetivo.P1DataInicioHasValue Then DataInicioP1 = AnoLetivo.P1DataInicio.Date
            Dim UltimaTurma As New Turma(lIDsTurmas(lIDsTurmas.Count - 1))
            AnoLetivo = New AnoLectivo(AnoLectivo.Columns.Ano, UltimaTurma.AnoLectivo)
            If AnoLetivo.P3DataFimHasValue Then DataFimP3 = AnoLetivo.P3DataFim.Date

            'FALTAS MODIFICAÇÃO POR MÓDULO - PORTARIA 235_A / 2013
            For Each DisciplinaHabilitacao As DTODisciplinasHabilitacoes In lDTODisciplinasHabilitacoes
                Dim ComponenteFormacao As New ComponenteFormacao(DisciplinaHabilitacao._FKComponenteFormacao)

                Dim PK_Disciplina As Integer = DisciplinaHabilitacao.Pk_Disciplina
                Dim lDTOMatriculaDeAlunoEmModulo As List(Of BriteRix.DALDTOs.DTOMatriculaDeAlunoEmModulo) = (New MatriculaService).DaModulosMatriculaDisciplinaDosAnosTurmas(DisciplinaHabilitacao.PK_LinhaMatricula, DisciplinaHabilitacao.Pk_OfertaCurricular, Matricula.Fk_Aluno, DisciplinaHabilitacao.Pk_Disciplina, OrdemANQ, ConfigAnoCurricular123)
                Dim lDTOAssiduidadeMatriculaModulo As List(Of BriteRix.DALDTOs.DTOAssiduidadeMatriculaModulo) = (New FaltasService).GetAssiduidadeMatriculaModulos(IDEscola, IDTurma, Matricula.Fk_Aluno, FKMatricula, DisciplinaHabilitacao.Pk_Disciplina, DisciplinaHabilitacao.Pk_OfertaCurricular, OrdemANQ, lDTOMatriculaDeAlunoEmModulo, TipoPortaria, False, False, AnoLectParaPortaria235, UsaHoraInicioHoraFim)
                ' The module-line keys are de-duplicated once and reused as lookup keys for years,
                ' module keys and UFCD links. The years service is skipped when the list is empty.
                Dim pksModulos As List(Of Integer) = (From x In lDTOMatriculaDeAlunoEmModulo Select x.Pk_LinhaMatriculaModulo).Distinct.ToList
                Dim AnosModulos As New Dictionary(Of Integer, String)
                If pksModulos.Count > 0 Then
                    AnosModulos = (New ModuloService).GetAnosLetivosDosModulos(pksModulos)
                End If

                If OrdemANQ = False Then
                    ' Without ANQ ordering, the list is sorted in place. The row order and the
                    ' Ordem numbers below therefore follow the comparer.
                    lDTOMatriculaDeAlunoEmModulo.Sort(New ComparadorDTOMatriculaDeAlunoEmModulo)
                End If

                Dim lDTOMedidasCorretRecupSumariosFaltas As List(Of DTOMedidasCorretRecupSumariosFaltas)
                Dim lDTOCargaHorariaTurmaCursoModulos As List(Of DTOCargaHorariaTurmaCursoModulos)

                ' This curriculum-matrix id is used for both the maximum-absence hours and the
                ' recovery measures. The absence query below also receives it.
                Dim IDMatrizDisciplina As Integer = (New CursoService).DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma, PK_Disciplina, DisciplinaHabilitacao._FKComponenteFormacao)

                'MODULOS HORAS 1 disciplina
                lDTOCargaHorariaTurmaCursoModulos = (New CursoService).GetMaximoFaltasMXTurmaModulos(IDTurma, Turma.AnoLectivo, True, Not MostraEmTempos, TipoPortaria, IDMatrizDisciplina)

                'MODULOS FALTAS 1 DISCIPLINA
                lDTOMedidasCorretRecupSumariosFaltas = (New EstatutoAlunoService).GetFaltasSumariosRecuperou(FKMatricula, IDMatrizDisciplina, True)

                'Faltas do aluno na disciplina
                Dim lDTOFaltasAlunoDisciplinaDiscriminado As List(Of DTOFaltasAlunoDisciplinaDiscriminado) = (New FaltasService).DaListaFaltasAlunoDisciplinaDiscriminado(IDEscola, IDTurma, PKsMatricula, DisciplinaHabilitacao.Pk_Disciplina, DataInicioP1, DataFimP3, False, DisciplinaHabilitacao._FKComponenteFormacao, OrdemANQ, Turma.NumeroOfertaCurso, IDMatrizDisciplina, False)

                ' This matrix id comes from the curricular offer rather than from the class. It
                ' only scopes which shift offers of the student count toward the lesson totals.
                Dim IDMatriz As Integer = CursoService.DaIDMatrizCurricularPelaOfertaCurricular(DisciplinaHabilitacao.Pk_OfertaCurricular)

                Dim OfertasTurnoConsideradas As List(Of Integer) = MatriculaService.getPKsOfertaTurno3AnosMatriz(New List(Of Integer) From {IDMatriz}, Matricula.Fk_Aluno, Turma.NumeroOfertaCurso)

                Dim DicPKModulos As Dictionary(Of Integer, Integer) = (New ModuloService).GetPKModulo(pksModulos)

                ' UFCD links are looked up only for FCT. For any other discipline the dictionary
                ' stays empty and is not used.
                Dim ModulosUFCD As New Dictionary(Of Integer, String)
                If DisciplinaHabilitacao.Pk_Disciplina = BriteRix.Disciplina.FCT Then
                    ModulosUFCD = ModuloService.CheckModuloUFCD_PelaLinhaMatricModulo(pksModulos)
                End If

                ' NumAula is declared inside the discipline loop, so the Ordem column restarts at
                ' 1 for each discipline.
                Dim NumAula As Integer = 0

                Dim sSQl As String

                ' Finds every distinct module distribution and shift offer the student was
                ' enrolled in among the considered offers. The student id goes in as a parameter,
                ' and the offer ids are built into an IN list.
                sSQl = "SELECT DISTINCT " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & ", " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " "
                sSQl = sSQl & "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
                sSQl = sSQl & Tables.LinhaMatricula & " ON " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
                sSQl = sSQl & Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " "
                sSQl = sSQl & "WHERE (" & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " IN " & UtilService.BuildIN(OfertasTurnoConsideradas, "") & ") AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " = @MFk_Aluno) "

                Dim tabelaX As DataTable = SQL.Q([Shared].BdItem.Principal, sSQl, SQL.Parameter(Of Integer)("MFk_Aluno", Matricula.Fk_Aluno))

                Dim DicSumariosPorModuloPorOfertaTurno As New Dictionary(Of Integer, Tuple(Of Integer, Double))

                For Each rowx As Data.DataRow In tabelaX.Rows
                    ' Only the first key of each returned dictionary is used. The list passed in
                    ' holds 0 together with the row's shift offer.
                    Dim DicsumTurno As Dictionary(Of Integer, Tuple(Of Integer, Double)) = (New ProfessorWebServise).GetTotalSumariosDoModulo(rowx.Try(Of Integer)("Fk_DistribuicaoModulo", 0), New List(Of Integer) From {0, rowx.Try(Of Integer)("Fk_OfertaTurno", 0)})
                    If DicsumTurno.Count > 0 Then
                        If Not DicSumariosPorModuloPorOfertaTurno.ContainsKey(DicsumTurno.Keys.FirstOrDefault) Then
                            DicSumariosPorModuloPorOfertaTurno.Add(DicsumTurno.Keys.FirstOrDefault, DicsumTurno(DicsumTurno.Keys.FirstOrDefault))
                        Else
                            ' A module met in several shifts has its totals summed. For example,
                            ' (12, 9.0) from one shift and (8, 6.0) from another merge to (20,
                            ' 15.0).
                            Dim l As Tuple(Of Integer, Double) = DicSumariosPorModuloPorOfertaTurno(DicsumTurno.Keys.FirstOrDefault)
                            Dim r As Tuple(Of Integer, Double) = DicsumTurno(DicsumTurno.Keys.FirstOrDefault)
                            DicSumariosPorModuloPorOfertaTurno(DicsumTurno.Keys.FirstOrDefault) = Tuple.Create(l.Item1 + r.Item1, l.Item2 + r.Item2)
                        End If
                    End If
                Next

                For Each Modulo As DTOMatriculaDeAlunoEmModulo In lDTOMatriculaDeAlunoEmModulo

                    Dim PK_LinhaMatriculaModulo As Integer = Modulo.Pk_LinhaMatriculaModulo
                    Dim DesignacaoModulo As String = Modulo.NomeModulo

                    ' A module line with no module key keeps 0. The absence and workload filters
                    ' below then match only entries whose module key is 0.
                    Dim PK_Modulo As Integer = 0

                    If DicPKModulos.ContainsKey(PK_LinhaMatriculaModulo) Then
                        PK_Modulo = DicPKModulos(PK_LinhaMatriculaModulo)
                    End If

                    Dim DataAula As String = ""


                    NumAula = NumAula + 1

                    ' An empty date of grade and a missing one both give an empty string in the
                    ' DataNota column.
                    If Modulo.DataNota Is DBNull.Value Then
                        DataAula = ""
                    Else

                        If Modulo.DataNota = "" Then
                            DataAula = ""
                        Else
                            DataAula = Modulo.DataNota
                        End If
                    End If

                    Dim Assiduidade As String = ""
                    Dim AssiduidadeNumero As Double = 0

                    'pode ser null! se nao tiver carga horaria
                    Dim DTOAssiduidade As DTOAssiduidadeMatriculaModulo = lDTOAssiduidadeMatriculaModulo.Find(Function(x) x.Pk_LinhaMatriculaModulo = PK_LinhaMatriculaModulo)

                    If DTOAssiduidade IsNot Nothing Then
                        Assiduidade = DTOAssiduidade.Assiduidade_Texto
                        ' This number is written into the AulasPrevistas column. It is the
                        ' module's periods or hours, depending on MostraEmTempos.
                        AssiduidadeNumero = If(MostraEmTempos, DTOAssiduidade.Tempos_Modulo, DTOAssiduidade.Carga_HorariaModulo)
                    End If

                    'PORTARIA 232_E / 2014
                    Select Case Modulo.FK_SituacaoModulo
                        ' These module situations replace the attendance text with a fixed code.
                        ' Situation 4 shows "EF" and NaoConsiderada shows "NF", while the numeric
                        ' value is left as it is.
                        Case 4
                            Assiduidade = "EF"
                        Case TipoSituacaoClassificacao.NaoConsiderada
                            Assiduidade = "NF"
                        Case Else

                    End Select
                    'FINAL PORTARIA 232_E / 2014

                    Dim MaximoFaltas_Modulo As Double = 0
                    Dim FaltasInjustificadas_Modulo As Double = 0
                    Dim FaltasJustificadas_Modulo As Double = 0
                    Dim RecuperadasInjustificadas_Modulo As Double = 0
                    Dim RecuperadasJustificadas_Modulo As Double = 0

                    Dim TimeSpanI As New TimeSpan
                    Dim TimeSpanE As New TimeSpan

                    Dim TimeSpan_RI As New TimeSpan
                    Dim TimeSpan_RE As New TimeSpan

                    ' Each absence adds 1 to a count and its duration to a TimeSpan. Disciplinary
                    ' absences are counted as unjustified.
                    For Each item As DTOFaltasAlunoDisciplinaDiscriminado In lDTOFaltasAlunoDisciplinaDiscriminado.Where(Function(x) x.PK_Modulo = PK_Modulo)

                        Dim TempoFaltaAluno As TimeSpan = UtilService.CalculaDiferencaEntreHoras(item.HoraInicio, item.HoraFim)

                        Select Case item.FK_TipoFalta
                            Case TipoFaltaEnum.Injustificada, TipoFaltaEnum.Disciplinar
                                FaltasInjustificadas_Modulo = FaltasInjustificadas_Modulo + 1
                                TimeSpanI = TimeSpanI + TempoFaltaAluno
                            Case TipoFaltaEnum.Justificada
                                FaltasJustificadas_Modulo = FaltasJustificadas_Modulo + 1
                                TimeSpanE = TimeSpanE + TempoFaltaAluno
                        End Select

                        'IDFalta
                        Dim IDFalta As Integer = item.PK_LinhaMatriculaFalta
                        Dim TipoFalta As Integer = item.FK_TipoFalta
                        Dim TempoLectivo = item.Tempo_Lectivo

                        ' A recovery measure belongs to this absence only when the absence id, the
                        ' absence type and the lesson-time type all match.
                        Dim lDTOMedidasCorretRecupSumariosFaltasUMPorModulo As List(Of DTOMedidasCorretRecupSumariosFaltas) = lDTOMedidasCorretRecupSumariosFaltas.Where(Function(m) m.FK_LinhaMatriculaFalta = IDFalta AndAlso m.FK_Falta = TipoFalta AndAlso m.Tipo_Falta = TempoLectivo).ToList


                        'MODULOS FALTAS 1 DISCIPLINA 
                        '1ª Medida Recuperar faltas injustificadas no contexto da portaria 235_A 
                        For Each o As DTOMedidasCorretRecupSumariosFaltas In lDTOMedidasCorretRecupSumariosFaltasUMPorModulo
                            Dim Diferença As TimeSpan = UtilService.CalculaDiferencaEntreHoras(o._DataInicioSumario, o._DataFimSumario)
                            ' The branch follows the type of the absence, not the type of the
                            ' measure. Recoveries of disciplinary absences fall through, so they
                            ' add to neither total.
                            Select Case item.FK_TipoFalta
                                Case TipoFaltaEnum.Injustificada
                                    RecuperadasInjustificadas_Modulo = RecuperadasInjustificadas_Modulo + 1
                                    TimeSpan_RI = TimeSpan_RI + Diferença
                                Case TipoFaltaEnum.Justificada
                                    RecuperadasJustificadas_Modulo = RecuperadasJustificadas_Modulo + 1
                                    TimeSpan_RE = TimeSpan_RE + Diferença
                            End Select
                        Next

                    Next


                    'MODULOS HORAS 1 disciplina
                    'pode ser null! se nao tiver carga horaria se for 0
                    Dim lCargaHorariaModulo As IEnumerable(Of DTOCargaHorariaTurmaCursoModulos) = lDTOCargaHorariaTurmaCursoModulos.Where(Function(x) x.Pk_Modulo = PK_Modulo)
                    ' The first matching workload entry supplies the maximum absences. With no
                    ' match the value is 0.
                    If lCargaHorariaModulo IsNot Nothing AndAlso lCargaHorariaModulo.Count <> 0 Then
                        MaximoFaltas_Modulo = lCargaHorariaModulo(0).Maximo_Faltas
                    End If

                    Dim AnoCurricular As String = ""
                    If AnosModulos.ContainsKey(PK_LinhaMatriculaModulo) Then
                        AnoCurricular = AnosModulos(PK_LinhaMatriculaModulo)
                    End If

                    Dim ModuloDesignacao As String = Modulo.Codigo & " - " & DesignacaoModulo


                    ' In hours mode the counts are replaced by rounded hours. For example,
                    ' absences from 09:00 to 10:30 and from 14:00 to 14:45 give 2.25.
                    If Not MostraEmTempos Then
                        FaltasInjustificadas_Modulo = Math.Round(TimeSpanI.TotalHours, 2)
                        FaltasJustificadas_Modulo = Math.Round(TimeSpanE.TotalHours, 2)

                        RecuperadasInjustificadas_Modulo = Math.Round(TimeSpan_RI.TotalHours, 2)
                        RecuperadasJustificadas_Modulo = Math.Round(TimeSpan_RE.TotalHours, 2)
                    End If

                    ' Stays 0 when no lesson summaries exist for the module. The value is written
                    ' into the AulasAssistidas column.
                    Dim AulasPrevistas As Double = 0

                    If DicSumariosPorModuloPorOfertaTurno.ContainsKey(PK_Modulo) Then
                        Dim TotalTempos As Double = If(MostraEmTempos, DicSumariosPorModuloPorOfertaTurno(PK_Modulo).Item1, DicSumariosPorModuloPorOfertaTurno(PK_Modulo).Item2)
                        ' Summary total minus absences plus recoveries. For example, 20 − (3 + 2)
                        ' + (1 + 0) = 16, and a negative result is clamped to 0.
                        AulasPrevistas = Math.Round(TotalTempos - (FaltasInjustificadas_Modulo + FaltasJustificadas_Modulo) + (RecuperadasJustificadas_Modulo + RecuperadasInjustificadas_Modulo), 2)
                        If AulasPrevistas < 0 Then AulasPrevistas = 0
                    End If

                    ' For FCT, a module line that is not linked to a training unit is dropped. It
                    ' still uses up a NumAula value.
                    If DisciplinaHabilitacao.Pk_Disciplina = BriteRix.Disciplina.FCT AndAlso Not ModulosUFCD.ContainsKey(PK_LinhaMatriculaModulo) Then
                        'Linha de modulo não associada a uma unidade de formação - Esta linha não é apresentada
                    Else
                        ' Values go in by position: year into AnoLetivo, AssiduidadeNumero into
                        ' AulasPrevistas, AulasPrevistas into AulasAssistidas, and the attendance
                        ' text into TaxaPresencas.
                        DT.Rows.Add(DisciplinaHabilitacao.Pk_Disciplina, DisciplinaHabilitacao.NomeExtenso, ComponenteFormacao.Designacao, AnoCurricular, ModuloDesignacao, AssiduidadeNumero, AulasPrevistas, Assiduidade, MaximoFaltas_Modulo, FaltasJustificadas_Modulo, FaltasInjustificadas_Modulo, RecuperadasJustificadas_Modulo, RecuperadasInjustificadas_Modulo, Modulo.Nota, DataAula, NumAula)
                    End If
                Next

            Next

            Return DT



        End Function
        ''' <summary>
        ''' Takes a table with IDOfertaCurr, Disciplina, TemposAnoLectivo, TemposLeccionados,
        ''' TemposEmFalta, NumHorasAnoLectivo and DataPrevistaConclusao. It returns a new table
        ''' sorted by Ordem, or the same table when it has no rows. The input must not already have
        ''' an Ordem column, because Columns.Add throws on a duplicate name.
        ''' </summary>
        Function ImpressaoP098_TrataTemposFaltamTurnos_UnificarLinhas(DT As Data.DataTable) As Data.DataTable

            If DT.Rows.Count > 0 Then

                Dim IDsOferta As List(Of Integer) = DT.Distinct("IDOfertaCurr").ToList

                For Each IDOferta As Integer In IDsOferta

                    Dim lDTRows As DataRow() = DT.Select("IDOfertaCurr = " & IDOferta & "")
                    If lDTRows Is Nothing Then Continue For
                    ' An offer with only one row needs neither redistribution nor grouping in this
                    ' first pass.
                    If lDTRows.Count <= 1 Then Continue For

                    'Escolher Disciplinas!
                    Dim lDisciplinas As List(Of String) = DT.Select("IDOfertaCurr = " & IDOferta & "").Distinct(Of String)("Disciplina").ToList
                    If lDisciplinas.Count < 1 Then Continue For

                    For Each Disciplina As String In lDisciplinas

                        Dim NumHorasAnoLectivo As Double = 0
                        Dim TemposLeccionados As Double = 0
                        Dim TemposEmFalta As Double = 0
                        ' Single quotes are doubled so that a discipline name is valid inside the
                        ' Select filter literal.
                        Dim lDTRowsDisciplina As DataRow() = DT.Select("IDOfertaCurr = " & IDOferta & " AND Disciplina = '" & Disciplina.Replace("'", "''") & "'")
                        For Each DR As Data.DataRow In lDTRowsDisciplina
                            ' The yearly periods are assigned, not added, so the value of the last
                            ' row read is used. Taught periods and missing periods are summed over
                            ' the rows.
                            NumHorasAnoLectivo = DR.Try(Of Double)("TemposAnoLectivo", 0)
                            TemposLeccionados += DR.Try(Of Double)("TemposLeccionados", 0)
                            TemposEmFalta += DR.Try(Of Double)("TemposEmFalta", 0)

                        Next

                        If TemposEmFalta > 0 Then
                            ' Missing time becomes the year's periods minus those taught across
                            ' all shifts. For example, with 60 in the year and 20 + 25 taught,
                            ' every row that has absences gets 15.
                            Dim DiferençaTempos As Double = UtilService.Arredonda(NumHorasAnoLectivo - TemposLeccionados, 2)
                            ' When more was taught than planned, the rows of this discipline are
                            ' left unchanged.
                            If DiferençaTempos < 0 Then Continue For

                            Dim lDTRowsFalta As DataRow() = DT.Select("IDOfertaCurr = " & IDOferta & " AND Disciplina = '" & Disciplina.Replace("'", "''") & "' AND TemposEmFalta > 0")

                            For Each DR As Data.DataRow In lDTRowsFalta
                                DR("TemposEmFalta") = DiferençaTempos
                            Next
                            DT.AcceptChanges()

                        End If

                    Next


                Next

                ' Rows are numbered 10, 20, 30 and so on. The gaps leave room for a summary row
                ' and its shift rows to be placed around the first member of each group.
                DT.Columns.Add("Ordem", GetType(Integer))
                DT.AcceptChanges()

                Dim ord As Integer = 0
                For Each dr As DataRow In DT.Rows
                    ord = ord + 10
                    dr("Ordem") = ord
                Next

                DT.AcceptChanges()


                'preservando a ordem - agrupar por ordem
                Dim AgrupadorDisciplina As New List(Of String)

                ' The offer and discipline keys are collected in the order they first appear, so
                ' the groups are processed in the table's own order.
                For Each dr As DataRow In DT.Rows

                    Dim Ofertax As Integer = dr.Try(Of Integer)("IDOfertaCurr", 0)
                    Dim Disciplinax As String = dr.Try(Of String)("Disciplina", "")

                    Dim IDOfertaDis As String = Ofertax & "##" & Disciplinax

                    If Not AgrupadorDisciplina.Contains(IDOfertaDis) Then
                        AgrupadorDisciplina.Add(IDOfertaDis)
                    End If
                Next


                For Each IDOfertaDis As String In AgrupadorDisciplina
                    Dim infox As String() = Split(IDOfertaDis, "##")
                    ' The offer part of the key is converted implicitly from string to Integer.
                    Dim IDOfert As Integer = infox(0)
                    Dim NomeDis As String = infox(1)

                    Dim RowsOfertas As DataRow() = DT.Select("IDOfertaCurr = " & IDOfert & " AND Disciplina = '" & NomeDis.Replace("'", "''") & "'")


                    If RowsOfertas.Count > 1 Then 'Se forem todas ao aluno, não há repetição de linhas!

                        Dim TemposLeccionadosX As Double = 0
                        Dim TemposEmFaltaX As Double = 0

                        For Each drx As DataRow In RowsOfertas
                            TemposLeccionadosX += drx.Try(Of Double)("TemposLeccionados", 0)
                            TemposEmFaltaX = Math.Max(TemposEmFaltaX, drx.Try(Of Double)("TemposEmFalta", 0))
                        Next

                        ' The summary row sits just before the group's first row. For example,
                        ' with a first row at Ordem 30 the summary gets 21, and the group's rows
                        ' become 22, 23 and so on.
                        Dim OrdemX As Integer = RowsOfertas(0).Try(Of Integer)("Ordem", 0) - 9
                        ' The values are positional and must follow the input table's column
                        ' order. The negated offer id keeps this new row from matching the
                        ' positive-id filters used for later groups.
                        DT.Rows.Add(RowsOfertas(0).Try(Of String)("Disciplina", ""), "", RowsOfertas(0).Try(Of Double)("NumHorasAnoLectivo", 0), RowsOfertas(0).Try(Of Double)("TemposAnoLectivo", 0), UtilService.Arredonda(TemposLeccionadosX, 2), TemposEmFaltaX, RowsOfertas(0).Try(Of String)("DataPrevistaConclusao", ""), (-1 * IDOfert), OrdemX)

                        For Each drx As DataRow In RowsOfertas
                            OrdemX = OrdemX + 1
                            ' The detail rows keep only what differs by shift. The discipline name
                            ' and the totals are blanked because the summary row now shows them.
                            drx("Disciplina") = ""
                            drx("NumHorasAnoLectivo") = 0
                            drx("TemposAnoLectivo") = 0
                            drx("TemposEmFalta") = 0
                            drx("Ordem") = OrdemX
                        Next
                        DT.AcceptChanges()
                    End If

                Next

                ' Sorting by Ordem puts each summary row directly above its renumbered detail
                ' rows.
                Return DT.Sort("Ordem").ToTable

            Else
                Return DT
            End If

        End Function

#End Region

    End Class

End Namespace
