' Builds lists of DTOEvento for a class over a date range from four sources: absence records,
' behaviour records, teacher agenda entries and teacher notifications. DaEventos is the only
' public entry point. It either sends the request to one private builder chosen by the event
' class, or, for any other class value, calls all four builders and sorts the merged list. Each
' builder runs its own queries and turns every row into a one-line summary text. Those queries are
' SubSonic query objects, hand-built SQL with parameters, or calls to other services.
' Notifications are read through the SubSonicProviderIdentificacao connection, while the absence
' and agenda SQL runs on SubSonicProvider.
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports BriteRix.DAL.UtilService
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic
Imports InovarServices.DALDTOs
Imports InovarServices.GLOBAL_
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Linq

Namespace DAL
    ''' <summary>
    ''' Holds no fields, so each call is independent. Every method creates the helper services it
    ''' needs and queries the database afresh.
    ''' </summary>
    Public Class EventosService

#Region "Public methods"

        ''' <summary>
        ''' Obter eventos
        ''' </summary>
        ''' <param name="IDEscola"></param>
        ''' <param name="pkTurma">Turma</param>
        ''' <param name="pkProfessor">Professor</param>
        ''' <param name="AnoLectivo">Ano Lectivo</param>
        ''' <param name="tipo">Tipo de evento</param>
        ''' <param name="dataInicio">DataInicio</param>
        ''' <param name="dataTermo">DataTermo</param>
        ''' <param name="pkAluno">Aluno</param>
        ''' <param name="PkOfertaCurricular">Oferta Curricular</param>
        ''' <param name="ConfigTotalFaltasPorAnoLectivo"></param>
        ''' <param name="pkTipoFalta">Tipo de falta</param>
        ''' <param name="TipoMXPortaria235">Tipo MX Portaria</param>
        ''' <returns></returns>
        Public Function DaEventos(ByVal IDEscola As Integer, ByVal pkTurma As Integer, ByVal pkProfessor As Integer,
                                  ByVal AnoLectivo As Integer, ByVal tipo As ClassesEventos, ByVal dataInicio As Date,
                                  ByVal dataTermo As Date, ByVal pkAluno As Integer, ByVal PkOfertaCurricular As Integer,
                                  ByVal ConfigTotalFaltasPorAnoLectivo As Boolean, ByVal pkTipoFalta As Integer,
                                  ByVal TipoMXPortaria235 As TipoConfigMXPortaria235) As List(Of DTOEvento)

            ' Each single-class branch returns its builder's list as that builder ordered it.
            ' Absences come ascending by date from their SQL and agenda entries descending by
            ' date. Behaviour records keep the service's order, and notifications keep query order
            ' with no sort applied.
            If tipo = ClassesEventos.Falta Then
                Return DaListaFaltas(IDEscola, pkTurma, AnoLectivo, dataInicio, dataTermo, pkAluno,
                                     PkOfertaCurricular, ConfigTotalFaltasPorAnoLectivo, pkTipoFalta, TipoMXPortaria235)

            ElseIf tipo = ClassesEventos.Comportamento Then
                ' Behaviour ignores IDEscola, AnoLectivo and the absence settings; it needs only
                ' the class, dates, student and curricular offer.
                Return DaListaComportamentos(pkTurma, dataInicio, dataTermo, pkAluno, PkOfertaCurricular)

            ElseIf tipo = ClassesEventos.Agenda Then
                Return DaAgenda(pkTurma, dataInicio, dataTermo, PkOfertaCurricular)

            ElseIf tipo = ClassesEventos.Notificações Then
                ' Notifications are selected by teacher alone, so pkTurma, pkAluno and
                ' PkOfertaCurricular have no effect on this branch.
                Return DaNotificacoes(dataInicio, dataTermo, pkProfessor)

            Else
                ' Any class value not matched above, for example a value meaning "all", lands
                ' here. The builders are called in a fixed order, and the merged list is then
                ' reordered by the comparer.
                Dim l As New List(Of DTOEvento)
                l.AddRange(DaListaFaltas(IDEscola, pkTurma, AnoLectivo, dataInicio, dataTermo, pkAluno,
                                         PkOfertaCurricular, ConfigTotalFaltasPorAnoLectivo, pkTipoFalta, TipoMXPortaria235))
                l.AddRange(DaListaComportamentos(pkTurma, dataInicio, dataTermo, pkAluno, PkOfertaCurricular))
                l.AddRange(DaAgenda(pkTurma, dataInicio, dataTermo, PkOfertaCurricular))

                l.AddRange(DaNotificacoes(dataInicio, dataTermo, pkProfessor))

                ' Sorting happens only in this merged branch. Without it the four sources would
                ' follow one another in call order instead of being interleaved.
                l.Sort(New ComparadorDTOEventoDecrescenteDataTempo)
                Return l
            End If
        End Function

#End Region

#Region "Private methods"

        ''' <summary>
        ''' Obter lista de faltas de uma determinada turma
        ''' </summary>
        ''' <param name="IDEscola">ID informático Escola</param>
        ''' <param name="pkTurma">PK turma</param>
        ''' <param name="AnoLectivo">Ano Lectivo</param>
        ''' <param name="dataInicio">Data Inicio</param>
        ''' <param name="dataTermo">Data termo</param>
        ''' <param name="pkAluno">PK aluno</param>
        ''' <param name="PkOfertaCurricular">PK Oferta Curricular</param>
        ''' <param name="ConfigTotalFaltasPorAnoLectivo"></param>
        ''' <param name="pkTipoFalta">PK tipo de falta</param>
        ''' <returns></returns>
        Private Function DaListaFaltas(ByVal IDEscola As Integer, ByVal pkTurma As Integer, ByVal AnoLectivo As Integer,
                                       ByVal dataInicio As Date, ByVal dataTermo As Date, ByVal pkAluno As Integer,
                                       ByVal PkOfertaCurricular As Integer, ByVal ConfigTotalFaltasPorAnoLectivo As Boolean,
                                       ByVal pkTipoFalta As Integer, ByVal TipoMXPortaria235 As TipoConfigMXPortaria235) As List(Of DTOEvento)

            ' Each row of the absence query becomes one event. Its summary text carries the
            ' student's per-type absence totals for the same curricular matrix and the MX maximum.
            Dim l As New List(Of DTOEvento)

            Dim u As New UtilService
            Dim servicoTurma As New TurmaService
            Dim servicoCurso As New CursoService

            ' Per-matrix maximum absences, loaded once per call and matched by PK_MatrizCurricular
            ' for the MX figure. The class's lesson periods for the year (TH, below) are likewise
            ' loaded once and looked up per row by Tempo.
            Dim DTOMxPortaria235 As List(Of DTOCargaHorariaTurmaCurso) =
                servicoCurso.GetMaximoFaltasMXTurma(pkTurma, AnoLectivo, Not ConfigTotalFaltasPorAnoLectivo, False, TipoMXPortaria235, False)

            'Tempo/Hora 
            Dim TH As DataSet = DB.Select(AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo,
                                          AnoLectivoTempoLectivoTurma.Columns.Tempo,
                                          AnoLectivoTempoLectivoTurma.Columns.HoraInicio,
                                          AnoLectivoTempoLectivoTurma.Columns.HoraTermo) _
                .From(BriteRix.DAL.AnoLectivo.Schema) _
                .InnerJoin(AnoLectivoTempoLectivoTurma.Fk_AnoLectivoColumn, BriteRix.DAL.AnoLectivo.Pk_AnoLectivoColumn) _
               .Where(BriteRix.DAL.AnoLectivo.Columns.Ano).IsEqualTo(AnoLectivo) _
               .And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).IsEqualTo(pkTurma) _
               .OrderAsc(AnoLectivoTempoLectivoTurma.Columns.Tempo) _
               .ExecuteDataSet()

            ' Chooses the set of classes the totals are counted over. With the per-year setting on
            ' it is the class alone; otherwise it is the list from DaLista3TurmasCurso.
            Dim listaIDTurmas As New List(Of Integer)

            If ConfigTotalFaltasPorAnoLectivo Then

                listaIDTurmas.Add(pkTurma)

            Else
                listaIDTurmas = servicoTurma.DaLista3TurmasCurso(pkTurma, IDEscola)
            End If

            ' Source of the per-type totals. It has no date, student or offer filter, so totals
            ' cover every date for each student and matrix across listaIDTurmas, even when only a
            ' short range is listed. It has no GROUP BY, so each joined TempoTipoFaltum row counts
            ' once.
            Dim estrutura As SqlQuery = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
                                                  LinhaMatricula.Columns.Pk_LinhaMatricula,
                                                  Matricula.Columns.Fk_Aluno,
                                                  LinhaMatriculaFaltum.Columns.DataFalta,
                                                  TempoTipoFaltum.Columns.Tempo,
                                                  TipoFaltum.Columns.TipoFalta,
                                                  TipoFaltum.Columns.Letra,
                                                  Disciplina.Columns.NomeExtenso,
                                                  OfertaCurricular.Columns.NumMaxFaltInjustificadas,
                                                  MatrizCurricular.Columns.Fk_ComponenteFormacao,
                                                  MatrizCurricular.Columns.Pk_MatrizCurricular) _
                .From(LinhaMatriculaFaltum.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                .Where(OfertaCurricular.Columns.Fk_Turma).In(listaIDTurmas)

            ' Applies the same absence-type filter as the listing query, so with a type chosen the
            ' totals count only that type and the other columns read 0.
            If pkTipoFalta <> 0 Then
                estrutura.And(TipoFaltum.Columns.Pk_TipoFalta).IsEqualTo(pkTipoFalta)
            End If

            Dim ds As DataSet = estrutura.ExecuteDataSet

            ' Listing query, built as SQL text so the WHERE, optional filters and GROUP BY below
            ' can be appended with named parameters. It adds the option group and per-period hours
            ' to the totals query's columns.
            Dim strSQL As String = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta,
                                                  LinhaMatricula.Columns.Pk_LinhaMatricula,
                                                  Matricula.Columns.Fk_Aluno,
                                                  LinhaMatriculaFaltum.Columns.DataFalta,
                                                  TempoTipoFaltum.Columns.Tempo,
                                                  TipoFaltum.Columns.TipoFalta,
                                                  TipoFaltum.Columns.Letra,
                                                  Disciplina.Columns.NomeExtenso,
                                                  OfertaCurricular.Columns.NumMaxFaltInjustificadas,
                                                  MatrizCurricular.Columns.Fk_ComponenteFormacao,
                                                  MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar,
                                                  MatrizCurricular.Columns.Pk_MatrizCurricular,
                                                  TempoTipoFaltum.HoraInicioColumn.QualifiedName,
                                                  TempoTipoFaltum.HoraTermoColumn.QualifiedName) _
                .From(LinhaMatriculaFaltum.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).BuildSqlStatement

            ' Unlike the totals query, this matches the single class only. Both bounds are taken
            ' with .Date, so a range given with times still spans whole days from dataInicio to
            ' dataTermo.
            strSQL &= "WHERE (" & OfertaCurricular.Columns.Fk_Turma & " = @pkTurma) AND (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, dataInicio.Date, dataTermo.Date) & ") "

            Dim l_p As New List(Of SqlParameter)

            ' Zero in pkAluno, PkOfertaCurricular or pkTipoFalta means no filter. Each filter that
            ' is used adds both its clause and its parameter, so the two stay paired.
            If pkAluno <> 0 Then
                strSQL &= "AND (" & Matricula.Columns.Fk_Aluno & " = @pkAluno) "
                l_p.Add(GalmelioMais.Core.SQL.Parameter("pkAluno", pkAluno))
            End If

            If PkOfertaCurricular <> 0 Then
                strSQL &= "AND (" & OfertaCurricular.Columns.Pk_OfertaCurricular & " = @PkOfertaCurricular) "
                l_p.Add(GalmelioMais.Core.SQL.Parameter("PkOfertaCurricular", PkOfertaCurricular))
            End If

            If pkTipoFalta <> 0 Then
                strSQL &= " AND (" & TipoFaltum.Columns.Pk_TipoFalta & " = @pkTipoFalta) "
                l_p.Add(GalmelioMais.Core.SQL.Parameter("pkTipoFalta", pkTipoFalta))
            End If

            ' Groups by every selected column, which collapses duplicate join rows into one row
            ' per distinct combination, the same effect as DISTINCT.
            strSQL &= "GROUP BY " & LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta & ", " & LinhaMatricula.Columns.Pk_LinhaMatricula & ", " & Matricula.Columns.Fk_Aluno & ", " &
                                LinhaMatriculaFaltum.Columns.DataFalta & ", " & TempoTipoFaltum.Columns.Tempo & ", " & TipoFaltum.Columns.TipoFalta & ", " &
                                TipoFaltum.Columns.Letra & ", " & Disciplina.Columns.NomeExtenso & ", "
            strSQL &= OfertaCurricular.Columns.NumMaxFaltInjustificadas & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & ", " &
                    MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar & "," & MatrizCurricular.Columns.Pk_MatrizCurricular & ", " &
                    TempoTipoFaltum.HoraInicioColumn.QualifiedName & ", " & TempoTipoFaltum.HoraTermoColumn.QualifiedName & " "

            ' Ascending by absence date; this is the order the absence events are returned in when
            ' only absences are requested.
            strSQL &= "ORDER BY " & LinhaMatriculaFaltum.Columns.DataFalta & " "

            ' Runs the text with @pkTurma always bound and the optional parameters spread after
            ' it.
            Dim dtClone As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL,
                                                    GalmelioMais.Core.SQL.Parameter("pkTurma", pkTurma),
                                                    l_p.ToArray)

            ' Distinct student keys from the listing, resolved to identity records in one query
            ' instead of one per row.
            Dim listaIDAlunos As List(Of Integer) = DataTables.Distinct(Of Integer)(dtClone, "Fk_Aluno")
            Dim alunoIDENT As Dictionary(Of Integer, IdentAluno) = DaIdentAlunos(listaIDAlunos)

            For Each Row As DataRow In dtClone.Rows
                ' Hours stored on the absence period itself, or an empty string in their place;
                ' blanks are filled from TH in the loop below.
                Dim horaInicio As String = DataRows.Try(Of String)(Row, "HoraInicio", "")
                Dim horaTermo As String = DataRows.Try(Of String)(Row, "HoraTermo", "")
                Dim TempoLectivo As Integer = 0
                Dim DisciplinaSTR As String = CStr(Row.Item("NomeExtenso"))
                Dim PK_MatrizCurricular As Integer = CInt(Row.Item("PK_MatrizCurricular"))

                ' The " - F. Técnica" suffix is added only when the component key equals 14 and an
                ' option group is present. A null component or a null option group leaves the
                ' discipline name unchanged.
                If Not (Row.Item("FK_ComponenteFormacao") Is DBNull.Value) Then
                    If CType(Row.Item("FK_ComponenteFormacao"), Integer) = 14 And Not (Row.Item("Fk_GrupoOpcaoDisciplinar") Is DBNull.Value) Then
                        DisciplinaSTR = DisciplinaSTR & " - F. Técnica"
                    End If
                End If

                ' Hours already on the absence row win, and only blank ones are filled from the
                ' class's lesson period with the same Tempo. With several matching periods the
                ' hours come from the first non-null one and TempoLectivo from the last; with
                ' none, TempoLectivo stays 0 and blank hours stay blank.
                For Each rowTH As DataRow In TH.Tables(0).Select("Tempo = " & CStr(CType(Row.Item("Tempo"), Integer)))
                    If horaInicio = "" Then
                        If Not (rowTH("HoraInicio") Is DBNull.Value) Then
                            horaInicio = CStr(rowTH("HoraInicio"))
                        End If
                    End If
                    If horaTermo = "" Then
                        If Not (rowTH("HoraTermo") Is DBNull.Value) Then
                            horaTermo = CStr(rowTH("HoraTermo"))
                        End If
                    End If
                    If Not (rowTH("Pk_AnoLectivoTempoLectivo") Is DBNull.Value) Then
                        TempoLectivo = CInt(rowTH("Pk_AnoLectivoTempoLectivo"))
                    End If
                Next

                Dim info, NomeAluno As String

                ' Every Fk_Aluno in the listing must have an identity record. DaIdentAlunos leaves
                ' out keys without one, and the dictionary indexer then throws
                ' KeyNotFoundException.
                NomeAluno = alunoIDENT(CType(Row.Item("Fk_Aluno"), Integer)).Nome

                ' Gives text of the form "08:15 / 09:05 - <Falta description> - <student> -
                ' <discipline> (<Letra>)". With no hours found the start reads " /  - ".
                info = horaInicio & " / " & horaTermo & " - " & GalmelioMais.Core.Extensions.Enums.GetDescription(ClassesEventos.Falta) _
                        & " - " & NomeAluno & " - " & DisciplinaSTR & " (" & CStr(Row.Item("Letra")) & ")"

                ' Picks the totals rows for the same student and curricular matrix, whatever their
                ' class within listaIDTurmas, date or offer.
                Dim DrArray() As DataRow =
                    ds.Tables(0).Select("Fk_Aluno = " & CStr(CType(Row.Item("Fk_Aluno"), Integer)) & " AND PK_MatrizCurricular = " & CStr(CType(Row.Item("PK_MatrizCurricular"), Integer)))
                ' Six slots, filled in the order the suffix below prints them.
                Dim t_IMD(5) As Integer '0 -I,1 -J, 2 -M, 3 -D,4 -P,5 -MX

                t_IMD(0) = (From x As DataRow In DrArray Where CInt(x.Item("TipoFalta")) = 1).Count 'soma das faltas Injustificadas
                t_IMD(1) = (From x As DataRow In DrArray Where CInt(x.Item("TipoFalta")) = 4).Count 'Soma das faltas de Ate 2 Min. de Atrazo
                t_IMD(2) = (From x As DataRow In DrArray Where CInt(x.Item("TipoFalta")) = 2).Count 'Soma das faltas de Mais de 2 Min. de Atrazo
                t_IMD(3) = (From x As DataRow In DrArray Where CInt(x.Item("TipoFalta")) = 3).Count 'Soma das faltas Justificadas
                t_IMD(4) = (From x As DataRow In DrArray Where CInt(x.Item("TipoFalta")) = 5).Count 'Soma das faltas Disciplinares

                ' The MX slot stays 0 when no maximum exists for this matrix.
                t_IMD(5) = 0 '0 -MX

                ' Matches on the row's matrix key; when several entries match, only the first
                ' one's Maximo_Faltas is used.
                Dim MX As IEnumerable(Of DTOCargaHorariaTurmaCurso) = (From x As DTOCargaHorariaTurmaCurso In DTOMxPortaria235 Where x.PK_MatrizCurricular = PK_MatrizCurricular)

                If Not MX Is Nothing AndAlso MX.Count <> 0 Then
                    t_IMD(5) = MX(0).Maximo_Faltas
                End If

                ' For example, 3 type-1 rows, 1 type-3 row and a maximum of 12 give " (3I - 0J -
                ' 0M - 1D - 0P - 12MX)".
                info = info & " (" & t_IMD(0).ToString & "I - " & t_IMD(1).ToString & "J - " & t_IMD(2).ToString & "M - " & t_IMD(3).ToString & "D - " & t_IMD(4).ToString & "P - " & t_IMD(5).ToString & "MX)"

                ' The event date is parsed back from the text form of DataFalta. The lesson-period
                ' key is the one matched from TH, or 0, and the last argument is left empty for
                ' absences.
                l.Add(New DTOEvento(CDateMinha(CStr(Row.Item("DataFalta"))), TempoLectivo, info, ClassesEventos.Falta, ""))
            Next

            Return l
        End Function

        ''' <summary>
        ''' Obter lista de comportamentos de uma determinada turma
        ''' </summary>
        ''' <param name="pkTurma">PK turma</param>
        ''' <param name="dataInicio">Data inicio</param>
        ''' <param name="dataTermo">Data termo</param>
        ''' <param name="pkAluno">PK aluno</param>
        ''' <param name="PkOfertaCurricular">PK Oferta Curricular</param>
        ''' <returns></returns>
        Private Function DaListaComportamentos(ByVal pkTurma As Integer, ByVal dataInicio As Date _
                                               , ByVal dataTermo As Date, ByVal pkAluno As Integer _
                                               , ByVal PkOfertaCurricular As Integer) _
                          As List(Of DTOEvento)

            ' Behaviour events come from ComportamentoAlunoService rather than direct SQL; each
            ' record's Comportamento text is passed as the event's last argument.
            Dim l As New List(Of DTOEvento)

            Dim u As New UtilService
            Dim servicoCurso As New CursoService
            Dim servicoTurmaWeb As New TurmaWebService
            Dim TIDsMatriculas As List(Of Integer) = servicoTurmaWeb.GetPKsMatriculasDaTurma(pkTurma)

            'Caso o user da um click rapido no F5 a turma pode ainda não estar carregada e dá um erro a chamada ao webserver!
            If TIDsMatriculas.Count = 0 Then TIDsMatriculas.Add(-1)

            ' Widens the range to whole days, from 00:00:00 on the start day to 23:59:00 on the
            ' end day, whatever time of day the caller passed.
            Dim inicio As New Date(dataInicio.Year, dataInicio.Month, dataInicio.Day, 0, 0, 0)
            Dim termo As New Date(dataTermo.Year, dataTermo.Month, dataTermo.Day, 23, 59, 0)
            Dim pkDisciplina As Integer = 0

            ' A zero or negative offer key leaves pkDisciplina at 0, so the discipline filter is
            ' not applied. Otherwise the offer is translated to its discipline first.
            If PkOfertaCurricular > 0 Then
                pkDisciplina = servicoCurso.DaIDDisciplinaPelaOfertaCurricular(PkOfertaCurricular)
            End If

            Dim servicoComportamento As New ComportamentoAlunoService

            Dim ComportamentoLista As List(Of DTOComportamentoAluno) _
                        = servicoComportamento.GetComportamentosAluno(GalmelioMais.Core.[Shared].AppItem.Ocorrencias, pkTurma, pkAluno _
                                                             , pkDisciplina, inicio, termo)

            For Each t In ComportamentoLista
                Dim horaMin As String = ""

                ' Takes the time from the text form of the date. A two-part value such as "<date>
                ' 14:35:00" gives the prefix "14:35 - ". Any other shape, including a value with
                ' no space, gives no time prefix.
                Dim liststring() As String = Split(CStr(t.Data), " ")

                If liststring.Length = 2 Then
                    horaMin = Mid(liststring(1), 1, 5) & " - "
                End If

                Dim informacao As String = horaMin & GalmelioMais.Core.Extensions.Enums.GetDescription(ClassesEventos.Comportamento) & " - " & t.AlunoNome & " - Grau " & CStr(t.Grau) & " - " & t.Nome_Disciplina
                ' The event date is parsed from the same text. Behaviour events carry no
                ' lesson-period key, so 0 is passed.
                l.Add(New DTOEvento(CDateMinha(CStr(t.Data)), 0, informacao, ClassesEventos.Comportamento, t.Comportamento))
            Next

            Return l
        End Function

        ''' <summary>
        ''' Obter agenda de uma determinada turma 
        ''' </summary>
        ''' <param name="pkTurma">PK turma</param>
        ''' <param name="dataInicio">Data inicio</param>
        ''' <param name="dataTermo">Data termo</param>
        ''' <param name="PkOfertaCurricular">PK Oferta Curricular</param>
        ''' <returns></returns>
        Private Function DaAgenda(ByVal pkTurma As Integer, ByVal dataInicio As Date, ByVal dataTermo As Date, ByVal PkOfertaCurricular As Integer) As List(Of DTOEvento)

            ' Agenda entries come from ProfessorAgenda joined to Disciplina for the class and date
            ' range. DISTINCT drops exact duplicate rows.
            Dim l As New List(Of DTOEvento)
            Dim u As New UtilService
            Dim servicoCurso As New CursoService
            Dim strSQL As String = "SELECT DISTINCT " &
                    ProfessorAgenda.Columns.Fk_Professor & " AS Fk_Professor, " &
                    ProfessorAgenda.DescricaoColumn.QualifiedName & " AS Descricao, " &
                    Disciplina.Columns.NomeExtenso & " AS NomeExtenso, " &
                    ProfessorAgenda.Columns.Fk_AnoLectivoTempoLectivo & " AS Fk_TempoLectivo, " &
                    ProfessorAgenda.Columns.Data & " AS Data, " &
                    ProfessorAgenda.Columns.HoraInicio & " AS HoraInicio, " &
                    ProfessorAgenda.Columns.HoraTermo & " AS HoraTermo " &
                    "FROM " & Tables.ProfessorAgenda &
                    " INNER JOIN " & Tables.Disciplina & " ON " & ProfessorAgenda.Columns.Fk_Disciplina & " = " & Disciplina.Columns.Pk_Disciplina &
                    " WHERE " & UtilService.SQLIsBetween(ProfessorAgenda.Columns.Data, dataInicio.Date, dataTermo.Date) & "  AND " & ProfessorAgenda.Columns.Fk_Turma & " = @pkTurma "

            ' The offer is translated to a discipline key, which is written into the SQL as a
            ' number instead of a parameter. Zero or negative leaves every discipline in.
            If PkOfertaCurricular > 0 Then
                strSQL = strSQL & " AND " & Disciplina.Columns.Pk_Disciplina & " = " & CStr(servicoCurso.DaIDDisciplinaPelaOfertaCurricular(PkOfertaCurricular))
            End If

            ' Newest date first, and within a date the higher lesson-period key first.
            strSQL = strSQL & " ORDER BY " & ProfessorAgenda.Columns.Data & " DESC, " & ProfessorAgenda.Columns.Fk_AnoLectivoTempoLectivo & " DESC"

            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("pkTurma", pkTurma))

            For Each Row As DataRow In dt.Rows
                Dim DisciplinaDescricao As String = DataRows.Try(Of String)(Row, "Descricao", "")

                ' A blank or whitespace-only description falls back to the discipline's full name,
                ' which may itself be empty.
                If Trim(DisciplinaDescricao) = "" Then
                    DisciplinaDescricao = DataRows.Try(Of String)(Row, "NomeExtenso", "")
                End If

                Dim informacao As String = CStr(Row.Item("HoraInicio")) & " / " & CStr(Row.Item("HoraTermo")) & " - " & GalmelioMais.Core.Extensions.Enums.GetDescription(ClassesEventos.Agenda) & " - " & DisciplinaDescricao
                ' Agenda events use the Data column directly and always pass 0 as the
                ' lesson-period key.
                l.Add(New DTOEvento(CType(Row.Item("Data"), Date), 0, informacao, ClassesEventos.Agenda, ""))
            Next

            Return l
        End Function

        ''' <summary>
        ''' Obter lista de notificações
        ''' </summary>
        ''' <param name="dataInicio">Data inicio</param>
        ''' <param name="dataTermo">Data termo</param>
        ''' <param name="idProfessor">ID Professor</param>
        ''' <returns></returns>
        Private Function DaNotificacoes(ByVal dataInicio As Date, ByVal dataTermo As Date _
                                        , ByVal idProfessor As Integer) As List(Of DTOEvento)
            ' Reads the notifications addressed to one teacher in the date range, keeping only
            ' rows whose Apagado and ApagadoDestinatario flags are both 0.
            Dim l As New List(Of DTOEvento)

            Dim strSQL As String = "SELECT *"
            strSQL = strSQL & " FROM P_NotificacaoProfessor "
            strSQL = strSQL & " WHERE " & DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorDestinatarioProfissional & " = @idProfessor "
            strSQL = strSQL & " AND " & UtilService.SQLIsBetween(DALIDENT.NotificacaoProfessor.Columns.Data, dataInicio.Date, dataTermo.Date) & " "
            strSQL = strSQL & " AND " & DALIDENT.NotificacaoProfessor.Columns.Apagado & " = 0 "
            strSQL = strSQL & " AND " & DALIDENT.NotificacaoProfessor.Columns.ApagadoDestinatario & " = 0 "

            ' Uses the SubSonicProviderIdentificacao connection, unlike the agenda and absence
            ' queries. After this call strSQL is free to be reused for the per-row name lookup.
            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, strSQL, SQL.Parameter("idProfessor", idProfessor))

            For Each Row As DataRow In dt.Rows
                Dim idProfessorProfissional As Integer = CType(Row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorProfissional), Integer)
                Dim idpProfessorAlunos As Integer = CType(Row.Item(DALIDENT.NotificacaoProfessor.Columns.Fk_ProfessorAlunos), Integer)
                Dim Assunto As String = CType(Row.Item(DALIDENT.NotificacaoProfessor.Columns.Assunto), String)
                Dim Notificacao As String = CType(Row.Item(DALIDENT.NotificacaoProfessor.Columns.Notificacao), String)
                Dim Nome As String = ""

                ' The sender name comes from the professional teacher record when that key is
                ' non-zero. Otherwise it comes from D_Professor by the Fk_ProfessorAlunos key.
                If idProfessorProfissional <> 0 Then
                    Nome = New DALIDENT.Professor(idProfessorProfissional).Nome
                Else
                    ' A failing lookup or a missing row leaves Nome empty, and the event is still
                    ' added with text "Notificação -  - <subject>".
                    Try
                        strSQL = "SELECT Nome FROM D_Professor Nome WHERE PK_Professor = @idAlunos "
                        Dim dt_Obter_Nome_Professor_Alunos As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, strSQL, SQL.Parameter("idAlunos", idpProfessorAlunos))

                        If dt_Obter_Nome_Professor_Alunos.Rows.Count <> 0 Then
                            Nome = CStr(dt_Obter_Nome_Professor_Alunos.Rows(0).Item("Nome"))
                        End If
                    Catch ex As Exception

                    End Try

                End If

                ' The summary holds the sender and subject; the full notification text goes in the
                ' last argument.
                l.Add(New DTOEvento(CType(Row.Item(DALIDENT.NotificacaoProfessor.Columns.Data), Date), 0, "Notificação - " & Nome & " - " & Assunto, ClassesEventos.Notificações, Notificacao))
            Next

            Return l
        End Function

        ''' <summary>
        ''' The identity records of the students, by key; a key with no record is left out.
        ''' </summary>
        Private Function DaIdentAlunos(ByVal listaIDAlunos As List(Of Integer)) As Dictionary(Of Integer, IdentAluno)
            ' Returns at once for an empty key list, so no IN filter is built from an empty set
            ' and no query runs.
            If listaIDAlunos.Count = 0 Then Return New Dictionary(Of Integer, IdentAluno)
            ' Keys the loaded records by Pk_IdentAluno; requested keys with no record are simply
            ' absent from the dictionary.
            Return New IdentAlunoCollection().Where(IdentAluno.Columns.Pk_IdentAluno, Comparison.In, listaIDAlunos).Load().GetList().ToDictionary(Function(a) a.Pk_IdentAluno)
        End Function

#End Region
    End Class
End Namespace
