' Reads class and teacher timetables for a single day or a date range, and checks whether a class
' is free in a given time window. Each query builds SQL text from the SubSonic schema columns and
' runs it through GalmelioMais.Core.SQL.Q on the SubSonicProvider connection. The code then walks
' the rows of the returned DataTable. Lesson times come either from the row's own start and end or
' from the school year's per-class period grid (AnoLectivoTempoLectivoTurma), matched by period
' number. The range and teacher variants only compose a WHERE clause, pass it to
' DaQueryHorariosBase and return the shared mapping helper's result as a list.
Imports SubSonic
Imports SubSonic.Extensions
Imports GalmelioDal.DALIDENT
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class HorariosService

#Region "DISPONIBLIDADE"
    ''' <summary>
    ''' Returns False when no year row matches the class's AnoLectivo, or when any period the class
    ''' already has that day overlaps HoraInicio–HoraFim; otherwise it returns True. Only the date
    ''' part of Dia is used. Periods with no grid entry for this class are skipped, so they never
    ''' block a request.
    ''' </summary>
    Public Shared Function CheckDisponibilidadeTurma(ByVal idTurma As Integer, ByVal Dia As Date, ByVal HoraInicio As String, ByVal HoraFim As String) As Boolean
        Dim ok As Boolean = True

        ' Selects the distinct, sorted period numbers the class has on that date. The class id
        ' goes in as the @idTurma parameter, while SQLDateEqual writes the date into the text.
        Dim sql = DB.Select(" distinct " & HorarioData.Columns.TempoLectivo).From(HorarioData.Schema).BuildSqlStatement() _
                    & " Where " & HorarioData.Fk_TurmaColumn.QualifiedName _
                    & " = @idTurma " _
                    & " AND " & UtilService.SQLDateEqual(HorarioData.Columns.Data, Dia.Date) _
                    & " ORDER BY " & HorarioData.TempoLectivoColumn.QualifiedName _
                    & ""
        Dim data = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.Parameter(Of Integer)("idTurma", idTurma))

        Dim t As New Turma(idTurma)
        ' The year is found by comparing the class's AnoLectivo value with the Ano column, and the
        ' first match supplies the Pk_AnoLectivo used by the grid queries below.
        Dim aAno = DB.Select.From(AnoLectivo.Schema).Where(AnoLectivo.Columns.Ano).IsEqualTo(t.AnoLectivo).ExecuteAsCollection(Of AnoLectivoCollection)()
        If (aAno.Count = 0) Then Return False

        Dim ids = DataTables.Distinct(data, HorarioData.Columns.TempoLectivo)
        ' Loads only the grid entries for this year and this class whose Tempo is one of the
        ' periods found above, so the loop below searches a small set.
        Dim coll As AnoLectivoTempoLectivoTurmaCollection = DB.Select.From(AnoLectivoTempoLectivoTurma.Schema) _
                .Where(AnoLectivoTempoLectivoTurma.Columns.Fk_AnoLectivo).IsEqualTo(aAno.First().Pk_AnoLectivo).And(AnoLectivoTempoLectivoTurma.Columns.Tempo).In(ids). _
                 And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).IsEqualTo(idTurma) _
                                                                        .ExecuteAsCollection(Of AnoLectivoTempoLectivoTurmaCollection)()

        ' Each hour is parsed with the invariant culture and added to the day, so the result does
        ' not depend on the thread culture.
        Dim h_inicio As Date = Dia.Date.Add(Date.Parse(HoraInicio, Globalization.CultureInfo.InvariantCulture).TimeOfDay)
        Dim h_fim As Date = Dia.Date.Add(Date.Parse(HoraFim, Globalization.CultureInfo.InvariantCulture).TimeOfDay)

        ' Read each row from the data table.
        AnoLectivoService.CheckTurmaTemGrelhaTempos(aAno.First().Pk_AnoLectivo, idTurma, "CheckDisponibilidadeTurma")
        For Each row As DataRow In data.Rows
            Dim tempoLectivo = 0
            ' A null or missing period value becomes 0, which finds no grid entry unless the grid
            ' defines a period 0.
            tempoLectivo = GalmelioMais.Core.Extensions.Data.DataRows.Try(row, HorarioData.Columns.TempoLectivo, 0)
            Dim inAno As AnoLectivoTempoLectivoTurma = coll.FirstOrDefault(Function(c) c.Tempo = tempoLectivo)
            If (inAno Is Nothing) Then Continue For


            ' The lesson's bounds come from the grid, not from the timetable row, and are anchored
            ' on the requested day so that the checks below compare full date-times.
            Dim hoini As Date = Dia.Date.Add(Date.Parse(inAno.HoraInicio, Globalization.CultureInfo.InvariantCulture).TimeOfDay)
            Dim hofim As Date = Dia.Date.Add(Date.Parse(inAno.HoraTermo, Globalization.CultureInfo.InvariantCulture).TimeOfDay)

            ' A slot conflicts when its start falls in [hoini, hofim), its end falls in (hoini,
            ' hofim], or it covers the whole lesson. With a lesson at 09:00–09:50, a request for
            ' 09:50–10:40 is free because touching edges do not count.
            If (h_inicio >= hoini AndAlso h_inicio < hofim) OrElse (h_fim > hoini AndAlso h_fim <= hofim) OrElse (h_inicio <= hoini AndAlso h_fim >= hofim) Then
                ' One overlap is enough: the method stops at the first conflicting period.
                Return False
            End If
            ok = True
        Next

        Return ok
    End Function
#End Region

#Region "HORARIOS POR DIAS"
    ''' <summary>
    ''' Builds the Horario list for one class on one day. With SumariosPorHoraInicioFim set, every
    ''' row is tied to the grid entry for period 1 and keeps its own start and end. Otherwise each
    ''' row is tied to the entry for its own period, rows without one are dropped, and blank times
    ''' are filled from the entry. Returns an empty list when no year matches pAnoLectivo.
    ''' </summary>
    Public Shared Function DaHorarioDia(ByVal idTurma As Integer, ByVal dia As Date, ByVal pAnoLectivo As Integer, ByVal SumariosPorHoraInicioFim As Boolean) As List(Of Horario)
        Dim ToRet As New List(Of Horario)

        Dim idProfessor As Integer

        ' The class id is a parameter and the date is written in by SQLDateEqual. The clause goes
        ' to DaQueryHorariosBase with True, and the columns read below come from that query.
        Dim sq = DaQueryHorariosBase(HorarioData.Fk_TurmaColumn.QualifiedName & " = @idTurma " _
                             & " And " & UtilService.SQLDateEqual(HorarioData.Columns.Data, dia.Date) _
                             & " ", True)
        Dim data = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sq, GalmelioMais.Core.SQL.Parameter(Of Integer)("idTurma", idTurma))


        Dim q As IEnumerable(Of Integer)
        ' Chooses which period numbers to load from the grid: just {1} in the start/end mode,
        ' otherwise every distinct period present in the rows.
        If SumariosPorHoraInicioFim Then q = {1}.AsEnumerable Else q = DataTables.Distinct(data, HorarioData.Columns.TempoLectivo)
        Dim Professores = DataTables.Distinct(data, HorarioProfessore.Columns.Fk_Professor)

        ' Teacher names and rooms are fetched once per distinct id and then looked up for each
        ' row, instead of being queried row by row.
        Dim hashProfessores As Dictionary(Of Integer, String) = UtilService.HashNomesProfessores(Professores)

        Dim ano As AnoLectivoCollection = DB.Select.From(AnoLectivo.Schema).Where(AnoLectivo.Columns.Ano).IsEqualTo(pAnoLectivo) _
                                  .ExecuteAsCollection(Of AnoLectivoCollection)()

        If ano.Count = 0 Then Return ToRet

        AnoLectivoService.CheckTurmaTemGrelhaTempos(ano.First().Pk_AnoLectivo, idTurma, "DaHorarioDia")

        Dim tempos As AnoLectivoTempoLectivoTurmaCollection = DB.Select.From(AnoLectivoTempoLectivoTurma.Schema) _
                                                         .Where(AnoLectivoTempoLectivoTurma.Columns.Fk_AnoLectivo).IsEqualTo(ano.First().Pk_AnoLectivo).And(AnoLectivoTempoLectivoTurma.Columns.Tempo).In(q).And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).IsEqualTo(idTurma) _
                                                                                       .ExecuteAsCollection(Of AnoLectivoTempoLectivoTurmaCollection)()
        Dim hashSalas = UtilService.HashSala(DataTables.Distinct(data, HorarioData.Columns.Fk_Sala))
        ' Read each row from the data table.
        For Each row As DataRow In data.Rows
            Dim horaInicio As String = DataRows.Try(Of String)(row, HorarioData.Columns.HoraInicio, "")
            Dim horaFim As String = DataRows.Try(Of String)(row, HorarioData.Columns.HoraTermo, "")

            Dim idTempo As Integer
            If SumariosPorHoraInicioFim Then
                ' In this mode all rows share the single grid entry loaded for period 1.
                idTempo = tempos.FirstOrDefault().Pk_AnoLectivoTempoLectivo
            Else
                ' Matches on the row's period number; a null period reads as 0.
                Dim tl = tempos.FirstOrDefault(Function(c) c.Tempo = DataRows.Try(row, HorarioData.Columns.TempoLectivo, 0))
                If tl Is Nothing Then
                    Continue For
                End If
                idTempo = tl.Pk_AnoLectivoTempoLectivo

                If (String.IsNullOrWhiteSpace(horaInicio)) Then horaInicio = tl.HoraInicio
                If (String.IsNullOrWhiteSpace(horaFim)) Then horaFim = tl.HoraTermo

            End If

            Dim idSala As Integer = DataRows.Try(row, HorarioData.Columns.Fk_Sala, 0)
            ' A row without a teacher gives 0, and the name lookup then falls back to Nothing
            ' through Dictionaries.Try.
            idProfessor = DataRows.Try(Of Integer)(row, HorarioProfessore.Columns.Fk_Professor, 0)
            ' The row date falls back to Now when null. The year label comes from
            ' GetDescricaoAnoCurricular on Fk_Ano, and the room abbreviation is indexed straight
            ' from hashSalas by idSala.
            ToRet.Add(New Horario(GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Date)(row, HorarioData.Columns.Data, Now), horaInicio, horaFim, GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(row, OfertaTurno.Columns.Numero, 0), idProfessor, idTurma,
                                  GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(row, Disciplina.Columns.Pk_Disciplina, 0),
                                  GalmelioMais.Core.Extensions.Data.DataRows.Try(row, Disciplina.Columns.Sigla, ""), hashSalas(idSala).Abreviatura,
                                  GalmelioMais.Core.Extensions.Collections.Dictionaries.Try(hashProfessores, idProfessor, Nothing),
                                  GalmelioMais.Core.Extensions.Data.DataRows.Try(row, Disciplina.Columns.NomeExtenso),
                                  UtilService.GetDescricaoAnoCurricular(DataRows.Try(Of Integer)(row, Turma.Columns.Fk_Ano, 0), True),
                                  GalmelioMais.Core.Extensions.Data.DataRows.Try(row, Turma.Columns.Designacao, ""),
                                  idTempo, idSala, GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(row, OfertaTurno.Columns.Pk_OfertaTurno, 0), GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(row, OfertaCurricular.Columns.Pk_OfertaCurricular, 0), GalmelioMais.Core.Extensions.Data.DataRows.Try(Of Integer)(row, HorarioData.Columns.Pk_HorarioDatas, 0)))
        Next

        Return ToRet
    End Function

    ''' <summary>
    ''' Returns one teacher's lessons on one day within one school year. ISNULL lets the lesson's
    ''' teacher fall back to the shift teacher from ProfessorTurno when the lesson has none. The
    ''' day, written by ToSqlDate, must also lie within that shift's Inicio–Fim span, with both ends
    ''' included as BETWEEN does.
    ''' </summary>
    Public Shared Function DaHorarioProfessorDia(ByVal idProfessor As Integer, ByVal dia As Date, ByVal anoLectivo As Integer, ByVal SumariosPorHoraInicioFim As Boolean) As List(Of HorarioGalmelioAlunos)
        Dim sq = DaQueryHorariosBase("ISNULL(" & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & ", " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & ") = " & idProfessor & " AND " & Turma.AnoLectivoColumn.QualifiedName & " = " & anoLectivo & " AND " & UtilService.SQLDateEqual(HorarioData.Columns.Data, dia.Date) & "  AND ('" & dia.ToSqlDate() & "' BETWEEN " & ProfessorTurno.InicioColumn.QualifiedName & " AND " & ProfessorTurno.FimColumn.QualifiedName & ") ", True)
        Return DaHorarioGalmelioAlunosAPartirDaQueryBaseProfessores(idProfessor, anoLectivo, sq, SumariosPorHoraInicioFim).ToList()
    End Function


    ''' <summary>
    ''' Método que retorna as aulas de um professore, num intervalo de dias
    ''' </summary>
    ''' <param name="idProfessor"></param>
    ''' <param name="DiaInicio"></param>
    ''' <param name="DiaFim"></param>
    ''' <param name="anoLectivo"></param>
    ''' <param name="SumariosPorHoraInicioFim"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DaHorarioProfessorEntreDatas(ByVal idProfessor As Integer, ByVal DiaInicio As Date, ByVal DiaFim As Date, ByVal anoLectivo As Integer, ByVal SumariosPorHoraInicioFim As Boolean) As List(Of HorarioGalmelioAlunos)
        ' Uses the same teacher and year filter as the single-day version, over an inclusive range
        ' of days. Each date becomes year*10000 + month*100 + day and is cast to text, so the
        ' shift check compares whole days and ignores any time stored on Inicio or Fim. With
        ' equal-length values, text order matches calendar order.
        Dim w As String = "ISNULL(" & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & ", " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & ") = " & idProfessor & " AND " & Turma.AnoLectivoColumn.QualifiedName & " = " & anoLectivo & " AND " & UtilService.SQLIsBetween(HorarioData.Columns.Data, DiaInicio.Date, DiaFim.Date) & " AND (cast(YEAR(" & HorarioData.DataColumn.QualifiedName & ") * 10000 + MONTH(" & HorarioData.DataColumn.QualifiedName & ") * 100 + DAY(" & HorarioData.DataColumn.QualifiedName & ") as varchar(50)) BETWEEN cast(YEAR(" & ProfessorTurno.InicioColumn.QualifiedName & ") * 10000 + MONTH(" & ProfessorTurno.InicioColumn.QualifiedName & ") * 100 + DAY(" & ProfessorTurno.InicioColumn.QualifiedName & ") as varchar(50)) AND cast(YEAR(" & ProfessorTurno.FimColumn.QualifiedName & ") * 10000 + MONTH(" & ProfessorTurno.FimColumn.QualifiedName & ") * 100 + DAY(" & ProfessorTurno.FimColumn.QualifiedName & ")  as varchar(50)))"
        Dim sq = DaQueryHorariosBase(w, True)
        Return DaHorarioGalmelioAlunosAPartirDaQueryBaseProfessores(idProfessor, anoLectivo, sq, SumariosPorHoraInicioFim).ToList()
    End Function

    ''' <summary>
    ''' Returns every class's and every teacher's lessons in a school year between two days, keeping
    ''' only rows whose date lies in the shift's Inicio–Fim span. NomeAbreviado is passed through to
    ''' the mapping helper.
    ''' </summary>
    Public Shared Function DaHorarioEntreDatas(ByVal DiaInicio As Date, ByVal DiaFim As Date, ByVal anoLectivo As Integer, ByVal SumariosPorHoraInicioFim As Boolean, ByVal NomeAbreviado As Boolean) As List(Of HorarioGalmelioAlunos)
        Dim aservice As New AnoLectivoService
        Dim tocheck As New List(Of HorarioGalmelioAlunos)

        Dim sq = DaQueryHorariosBase(Turma.AnoLectivoColumn.QualifiedName & " = " & anoLectivo _
                                 & " AND " & UtilService.SQLIsBetween(HorarioData.Columns.Data, DiaInicio.Date, DiaFim.Date) _
                                 & "  AND (" & HorarioData.DataColumn.QualifiedName & " BETWEEN " & ProfessorTurno.InicioColumn.QualifiedName & " AND " & ProfessorTurno.FimColumn.QualifiedName & ") ", True)

        Return DaHorarioGalmelioAlunosAPartirDaQueryBase(sq, SumariosPorHoraInicioFim, NomeAbreviado).ToList()
    End Function

    Public Shared Function DaHorarioTurmaEntreDatas(ByVal idTurma As Integer, ByVal DiaInicio As Date, ByVal DiaFim As Date, ByVal anoLectivo As Integer, ByVal SumariosPorHoraInicioFim As Boolean) As List(Of HorarioGalmelioAlunos)
        ' The grid check runs first, keyed by the year value and the class rather than by the
        ' year's primary key.
        AnoLectivoService.CheckTurmaTemGrelhaTempos_PeloAno(anoLectivo, idTurma, "HorarioService » DaHorarioTurmaEntreDatas")
        ' Here the shift check compares the raw Data column directly with Inicio and Fim, unlike
        ' the whole-day numbers built in DaHorarioProfessorEntreDatas.
        Dim sq = DaQueryHorariosBase(Turma.AnoLectivoColumn.QualifiedName & " = " & anoLectivo & " AND " & Turma.Columns.Pk_Turma & " = " & idTurma _
                                  & " AND " & UtilService.SQLIsBetween(HorarioData.Columns.Data, DiaInicio.Date, DiaFim.Date) _
                                  & " AND (" & HorarioData.DataColumn.QualifiedName & " BETWEEN " & ProfessorTurno.InicioColumn.QualifiedName & " AND " & ProfessorTurno.FimColumn.QualifiedName & ") ", True)
        Return DaHorarioGalmelioAlunosAPartirDaQueryBase(sq, SumariosPorHoraInicioFim, False).ToList()
    End Function

#End Region

    ''' <summary>
    ''' Reads the summaries a teacher recorded for one day and wraps each one as a
    ''' HorarioGalmelioAlunos. Each carries the summary key, the day, period, start, end, offer
    ''' shift, class and subject; every other field is filled with empty strings or zeros.
    ''' </summary>
    Public Shared Function DaSumariosDoProfessorParaHorario(ByVal idProfessor As Integer, ByVal dia As Date) As List(Of HorarioGalmelioAlunos)
        Dim ToRet As New List(Of HorarioGalmelioAlunos)

        ' Prefixing distinct to the first column collapses duplicate summary rows. The teacher id
        ' is passed as a parameter and the day is written in through SQLDateEqual.
        Dim sql = DB.Select(" distinct " & ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.HoraInicio, _
                            ProfessorSumario.Columns.HoraFim, ProfessorSumario.Columns.Fk_OfertaTurno,
                            ProfessorSumario.Columns.Fk_Turma, ProfessorSumario.Columns.Fk_Disciplina, ProfessorSumario.Columns.Fk_TempoLectivo).From(ProfessorSumario.Schema).BuildSqlStatement() _
                    & " Where " & ProfessorSumario.Fk_ProfessorColumn.QualifiedName _
                    & " = @idProfessor " _
                    & " AND " & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, dia.Date) _
                    & ""
        Dim data = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.Parameter(Of Integer)("idProfessor", idProfessor))
        For Each row As DataRow In data.Rows
            ' Columns are read by literal name, defaulting to 0 or empty text when null. The
            ' teacher id comes from the parameter rather than from the row.
            ToRet.Add(New HorarioGalmelioAlunos(GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "Pk_ProfessorSumario", 0), dia.Date, GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "Fk_TempoLectivo", 0), GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "HoraInicio", ""), GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "HoraFim", ""), GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "Fk_OfertaTurno", 0), 0, idProfessor, GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "Fk_Turma", 0), GalmelioMais.Core.Extensions.Data.DataRows.Try(row, "Fk_Disciplina", 0), "", "", "", "", "", "", 0, 0, 0, 0, 0, 0))
        Next

        Return ToRet

    End Function

End Class
End Namespace
