' Deletes timetable slots (HorarioData rows) and their teacher links (HorarioProfessore rows), and
' keeps each slot's teacher list in step with a wanted list. Each public delete routine picks slot
' IDs by its own rule: a class and a date range, alternate weeks, one day, one weekday, a school
' year, or an explicit list. It then builds log entries for those IDs through LogHorarioService
' and passes them to ApagaDoHorario, which deletes or soft-deletes them. In every routine that
' calls ApagaDoHorario, the log is written before that call. IDs reach the database through
' SubSonic queries, or through SQL text run by SQL.X and SQL.Q on the SubSonicProvider connection
' string.
Imports SubSonic
Imports BriteRix.DAL.Logs
Imports BriteRix.DALDTOs.Logs
Imports GalmelioServices.DALDTOs.UI
Imports BriteRix.DALDTOs
Imports BriteRix.DAL.Extensions
Imports System.Runtime.CompilerServices
Imports ServiceStack.Text
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Generic
Imports GalmelioMais.Core.Extensions.VB
Imports GalmelioMais.Core.Shared
Imports GalmelioServices.GLOBAL_
Imports GalmelioUpdaterSDK.Helpers

Namespace DAL
Partial Public Class HorariosService

    ''' <summary>
    ''' Makes the stored teachers of each slot match the dictionary, which maps a slot ID to its
    ''' wanted teacher IDs. Existing rows whose teacher is no longer wanted are collected for
    ''' removal. Wanted teachers with no row yet become new rows, and rows that already match are
    ''' left as they are. Removals run first and new rows are saved afterwards. With SoAdicionar
    ''' set, removals are skipped, so teachers are only ever added.
    ''' </summary>
    Public Sub GravaActualizacoesHorarioProfessores(horarioProfessores As Dictionary(Of Integer, List(Of Integer)), _
                                                    UtilizadorLOG As String, _
                                                    Optional SoAdicionar As Boolean = False)

        Dim oUtilService As New UtilService

        'Buscar todos os registos na estrutura de Horários com esta Disciplina
        Dim currentHorarioProfessores As New HorarioProfessoreCollection
        ' Keys are loaded in chunks of 2000 so that each IN list holds at most 2000 values; 4500
        ' keys would give three queries of 2000, 2000 and 500.
        For Each idsHorariosSubList As List(Of Integer) In oUtilService.GetSplittedList(horarioProfessores.Keys.ToList, 2000)
            currentHorarioProfessores.AddRange((From pk In DB.Select.
                From(HorarioProfessore.Schema).
                Where(HorarioProfessore.Columns.Fk_HorarioDatas).In(idsHorariosSubList) _
                            ).ExecuteAsCollection(Of HorarioProfessoreCollection))
        Next

        ' Collection holds only the new rows to insert; rows to drop go to
        ' HorariosProfessoresParaRemover.
        Dim Collection As New HorarioProfessoreCollection
        Dim HorariosProfessoresParaRemover As New HorarioProfessoreCollection

        ' Key 0 is skipped, so its rows are loaded above but are neither added to nor cleared.
        For Each item In horarioProfessores.Where(Function(x) x.Key <> 0)
            Dim idHorarioGalmelio As Integer = item.Key
            ' Zeros and repeats are dropped. The list then works as a worklist: each teacher
            ' matched to an existing row is taken out of it, so whatever is left needs a new row.
            Dim idsProfessores As List(Of Integer) = item.Value.Where(Function(x) x <> 0).Distinct.ToList
            Dim ColHorariosProfessores = currentHorarioProfessores.Where(Function(h) h.Fk_HorarioDatas = idHorarioGalmelio) ' this slot's rows (the list's Where(column, value) adds a load condition and filters nothing)
            ' Example: wanted [5, 8, 0] and existing rows for 5 and 9. The filtered list is [5,
            ' 8]; row 9 is removed, row 5 stays and takes 5 out of the list, and a new row is made
            ' for 8.
            If idsProfessores.Count > 0 Then
                For Each HorarioProfessor As HorarioProfessore In ColHorariosProfessores
                    'Não é seleccionado, apagar deste
                    If Not (idsProfessores.Contains(HorarioProfessor.Fk_Professor)) Then
                        HorariosProfessoresParaRemover.Add(HorarioProfessor)
                    Else
                        ' Remove takes the ID out only once. If a slot already has two rows for
                        ' the same teacher, the first is kept and the second, no longer found in
                        ' the list, is marked for removal.
                        idsProfessores.Remove(HorarioProfessor.Fk_Professor)
                    End If
                Next

                'Adicionar Novos Professores
                idsProfessores.ForEach(Sub(id)
                                           ' Only the slot and teacher keys are set on the new
                                           ' row.
                                           Dim horP As New HorarioProfessore
                                           horP.Fk_HorarioDatas = idHorarioGalmelio
                                           horP.Fk_Professor = id
                                           Collection.Add(horP)
                                       End Sub)
            Else
                'No Professors so far
                For Each HorarioProfessor As HorarioProfessore In ColHorariosProfessores
                    HorariosProfessoresParaRemover.Add(HorarioProfessor)
                Next
            End If
        Next

        If Not SoAdicionar Then
            ' Removal is by primary key, again in chunks of 2000.
            For Each l In oUtilService.GetSplittedList(HorariosProfessoresParaRemover.Select(Function(x) x.Pk_HorarioProfessores), 2000)
                DB.Delete.From(HorarioProfessore.Schema).Where(HorarioProfessore.Columns.Pk_HorarioProfessores).In(l).Execute()
            Next
        End If

        ' Runs after the deletes and also when SoAdicionar is True. UtilizadorLOG is handed to
        ' BatchSave.
        Collection.BatchSave(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Does nothing for a null list, an empty list or one holding only zeros. Otherwise it logs the
    ''' slots and deletes them. The log header (class year, class, dates, application) comes from
    ''' the first row returned by DaHorariosPelosPKsParaLogs, and Descricao becomes the log
    ''' description.
    ''' </summary>
    Public Sub ApagaDisciplinaSeNaoChecked(idsHorario As IEnumerable(Of Integer), _
                                           Utilizador As String, _
                                           IP As String, _
                                           Descricao As String)

        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        If idsHorario IsNot Nothing AndAlso idsHorario.Any(Function(x) x <> 0) Then
            Dim toLog As List(Of HorariosService.HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idsHorario, UtilService.GetSumariosPorHoraInicioFim()).ToList()
            Dim first As HorariosService.HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()
            Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(first)
            LogsHorario.SetLog("APAGOU HORÁRIO DIA - Janela de Disciplinas", toLog, Descricao, ElementToLOG.AnoTurma, ElementToLOG.Turma, , , ElementToLOG.DataInicio, ElementToLOG.DataTermo, ElementToLOG.Aplicacao)
            ' The full list, zeros included, is passed on; the default RemoverDaBD removes the
            ' rows from the database.
            ApagaDoHorario(idsHorario, Utilizador)
        End If
    End Sub

    ''' <summary>
    ''' The True argument turns any call to this member into a compile error, so callers have to use
    ''' SalasService.ApagaSala. The body passes an empty string as its second argument.
    ''' </summary>
    <Obsolete("Usar a função ""GalmelioServices.GLOBAL_.SalasService.ApagaSala""", True)> _
    Public Sub ApagaSala(IDSala As Integer)
        Dim sSrv As New SalasService()
        sSrv.ApagaSala(IDSala, "")
    End Sub

    ''' <summary>
    ''' Deletes every slot of the class dated from dataInicio to dataFim, both ends included. The
    ''' IDs are read once, logged with a description naming the class and the dates, and then
    ''' deleted. If nothing matches, a log entry is still written, and ApagaDoHorario returns at
    ''' once on the empty list.
    ''' </summary>
    Public Sub ApagaRegistosApartirDe(dataInicio As Date, _
                                      dataFim As Date, _
                                      idTurma As Integer, _
                                      IP As String, _
                                      Utilizador As String)

        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        ' DataTables.Distinct takes the distinct values of the key column from the first table of
        ' the result.
        Dim idHorarioDatas As List(Of Integer) = DataTables.Distinct((From pk In DB.Select(HorarioData.Columns.Pk_HorarioDatas).From(HorarioData.Schema).
                                                                        Where(HorarioData.Columns.Fk_Turma).IsEqualTo(idTurma).
                                                                        And(HorarioData.Columns.Data).IsGreaterThanOrEqualTo(dataInicio).
                                                                        And(HorarioData.Columns.Data).IsLessThanOrEqualTo(dataFim).ExecuteDataSet.Tables(0)), HorarioData.Columns.Pk_HorarioDatas)

        Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idHorarioDatas, UtilService.GetSumariosPorHoraInicioFim).ToList()
        Dim first As HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()
        ' Besides the first row, GetLogInfo gets the class ID and the date range. FirstOrDefault
        ' yields Nothing when no slot matched.
        Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(first, idTurma, 0, 0, dataInicio, dataFim)

        LogsHorario.SetLog("APAGOU HORARIO A PARTIR DE", toLog, "Apagou PKTurma: " & idTurma & " de " & dataInicio.ToShortDateString & " ate " & dataFim.ToShortDateString & "", ElementToLOG.AnoTurma, ElementToLOG.Turma, , , ElementToLOG.DataInicio, ElementToLOG.DataTermo, ElementToLOG.Aplicacao)

        ApagaDoHorario(idHorarioDatas, Utilizador)
    End Sub
    ''' <summary>
    ''' Same as the overload above, with an added filter on Fk_OfertaTurno. The log description
    ''' still names only the class and the dates.
    ''' </summary>
    Public Sub ApagaRegistosApartirDe(dataInicio As Date, _
                                      dataFim As Date, _
                                      idTurma As Integer, _
                                      idOfertaturno As Integer, _
                                      IP As String, _
                                      Utilizador As String)

        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        Dim idHorarioDatas As List(Of Integer) = DataTables.Distinct((From pk In DB.Select(HorarioData.Columns.Pk_HorarioDatas).From(HorarioData.Schema).
                                                                        Where(HorarioData.Columns.Fk_Turma).IsEqualTo(idTurma).
                                                                        And(HorarioData.Columns.Data).IsGreaterThanOrEqualTo(dataInicio).
                                                                        And(HorarioData.Columns.Data).IsLessThanOrEqualTo(dataFim).
                                                                        And(HorarioData.Columns.Fk_OfertaTurno).IsEqualTo(idOfertaturno).ExecuteDataSet.Tables(0)), HorarioData.Columns.Pk_HorarioDatas)

        Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idHorarioDatas, UtilService.GetSumariosPorHoraInicioFim).ToList()
        Dim first As HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()
        Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(first, idTurma, 0, 0, dataInicio, dataFim)

        LogsHorario.SetLog("APAGOU HORARIO A PARTIR DE", toLog, "Apagou PKTurma: " & idTurma & " de " & dataInicio.ToShortDateString & " ate " & dataFim.ToShortDateString & "", ElementToLOG.AnoTurma, ElementToLOG.Turma, , , ElementToLOG.DataInicio, ElementToLOG.DataTermo, ElementToLOG.Aplicacao)


        ApagaDoHorario(idHorarioDatas, Utilizador)
    End Sub

    ''' <summary>
    ''' Deletes a class's slots in alternate weeks within the range, where weeks run Sunday to
    ''' Saturday. The flag starts False and flips on each Sunday. Days before the first Sunday are
    ''' therefore skipped, the week starting on that Sunday is deleted, the next week is spared, and
    ''' so on. For a Wednesday start, Wednesday to Saturday are spared and the following Sunday to
    ''' Saturday are deleted. For a Sunday start, the first week is deleted.
    ''' </summary>
    Public Sub ApagaRegistosNoIntervaloSemanasAlternadas(dataInicio As Date, _
                                                          dataFim As Date, _
                                                          idTurma As Integer, _
                                                          IP As String, _
                                                          Utilizador As String)

        Dim SemanaImpar As Boolean = False
        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        Dim idHorarioDatas As New List(Of Integer)

        ' The loop visits day 0 through dias, so both end dates are included. If dataFim is before
        ' dataInicio, dias is negative and no day is visited.
        Dim dias As Long = DateDiff(DateInterval.Day, dataInicio, dataFim)
        For i As Long = 0 To dias
            Dim data As Date = dataInicio.AddDays(i)
            If data.DayOfWeek = DayOfWeek.Sunday Then
                SemanaImpar = Not SemanaImpar
            End If
            If Not SemanaImpar Then
                Continue For
            End If

            ' One query per kept day, matching Data exactly to the computed date, including any
            ' time part carried over from dataInicio.
            idHorarioDatas.AddRange(DataTables.Distinct((From pk In DB.Select(HorarioData.Columns.Pk_HorarioDatas).From(HorarioData.Schema).
                                            Where(HorarioData.Columns.Fk_Turma).IsEqualTo(idTurma).
                                            And(HorarioData.Columns.Data).IsEqualTo(data).ExecuteDataSet.Tables(0)), HorarioData.Columns.Pk_HorarioDatas))
        Next

        Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idHorarioDatas, UtilService.GetSumariosPorHoraInicioFim).ToList()
        Dim first As HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()
        Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(first, idTurma, 0, 0, dataInicio, dataFim)

        LogsHorario.SetLog("APAGOU HORARIO SEMANAS ALTERNADAS", toLog, "Apagou PKTurma: " & idTurma & " de " & dataInicio.ToShortDateString & " ate " & dataFim.ToShortDateString & "", ElementToLOG.AnoTurma, ElementToLOG.Turma, , , ElementToLOG.DataInicio, ElementToLOG.DataTermo, ElementToLOG.Aplicacao)

        ApagaDoHorario(idHorarioDatas, Utilizador)
    End Sub

    ''' <summary>
    ''' Deletes a class's slots on a single date. Unlike the range routines, nothing is logged or
    ''' deleted when no slot matches.
    ''' </summary>
    Public Sub ApagaRegistoDia(data As Date, _
                               idTurma As Integer, _
                               NomeFicheiro As String, _
                               Ficheiro() As Byte, _
                               Utilizador As String, _
                               IP As String)


        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        Dim idHorarioDatas As List(Of Integer) = DataTables.Distinct((From pk In DB.Select(HorarioData.Columns.Pk_HorarioDatas).From(HorarioData.Schema).
                                                                        Where(HorarioData.Columns.Fk_Turma).IsEqualTo(idTurma).
                                                                        And(HorarioData.Columns.Data).IsEqualTo(data).ExecuteDataSet.Tables(0)), HorarioData.Columns.Pk_HorarioDatas)

        If idHorarioDatas.Any() Then

            Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idHorarioDatas, UtilService.GetSumariosPorHoraInicioFim).ToList()
            Dim first As HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()
            Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(first, idTurma, 0, 0, data, data)

            LogsHorario.SetLog("APAGOU HORÁRIOS DIA", toLog, "Apagou Horário do dia (" & data.ToShortDateString & ") da Turma (" & idTurma & ")", ElementToLOG.AnoTurma, ElementToLOG.Turma, , , ElementToLOG.DataInicio, ElementToLOG.DataTermo, ElementToLOG.Aplicacao)

            ApagaDoHorario(idHorarioDatas, Utilizador)
        End If
    End Sub
    ''' <summary>
    ''' Deletes a class's slots on every date in the range that falls on dataInicio's weekday. A
    ''' 28-day range starting on a Tuesday covers days 0, 7, 14, 21 and 28, which are five Tuesdays.
    ''' One log entry is written for each matching date, even a date with no slots. The delete runs
    ''' once at the end for all collected IDs.
    ''' </summary>
    Public Sub ApagaRegistoDiaDaSemana( _
                                        dataInicio As Date, _
                                        dataFim As Date, _
                                        idTurma As Integer, _
                                        NomeFicheiro As String, _
                                        Ficheiro() As Byte, _
                                        Utilizador As String, _
                                        IP As String)


        Dim LogsHorario As New LogHorarioService(Utilizador, IP)

        Dim diaDaSemana As DayOfWeek = dataInicio.DayOfWeek

        Dim idHorarioDatas As New List(Of Integer)

        ' Read once here and reused by each day's log query.
        Dim SumariosPorHoraInicioFim As Boolean = UtilService.GetSumariosPorHoraInicioFim()

        ' Fallback log header built without a row; used for any day whose query finds nothing.
        Dim ElementToLOG As LogHorarioItem = LogHorarioService.GetLogInfo(Nothing, idTurma, 0, 0, dataInicio, dataFim)

        Dim dias As Long = DateDiff(DateInterval.Day, dataInicio, dataFim)
        For i As Long = 0 To dias
            Dim data As Date = DateAdd(DateInterval.Day, i, dataInicio)
            If data.DayOfWeek = diaDaSemana Then
                Dim idAdicionar As List(Of Integer) = DataTables.Distinct((From pk In DB.Select(HorarioData.Columns.Pk_HorarioDatas).From(HorarioData.Schema).
                                                                        Where(HorarioData.Columns.Fk_Turma).IsEqualTo(idTurma).
                                                                        And(HorarioData.Columns.Data).IsEqualTo(data).ExecuteDataSet.Tables(0)), HorarioData.Columns.Pk_HorarioDatas)

                Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(idAdicionar, SumariosPorHoraInicioFim).ToList()
                Dim first As HorarioGalmelioAlunosParaLogs = toLog.FirstOrDefault()

                ' When the day has rows, the header comes from its first row, with class ID 0 and
                ' the day as both dates. Either way, SetLog below gets the day itself as start and
                ' end.
                Dim ElementToLOG_Day As LogHorarioItem = If(first IsNot Nothing, LogHorarioService.GetLogInfo(first, 0, 0, 0, data, data), ElementToLOG)

                LogsHorario.SetLog("APAGOU HORÁRIOS DIA", toLog, "Apagou Horário do dia (" & data.ToShortDateString & ") da Turma (" & idTurma & ")", ElementToLOG_Day.AnoTurma, ElementToLOG_Day.Turma, , , data, data, ElementToLOG_Day.Aplicacao)

                idHorarioDatas.AddRange(idAdicionar)
            End If
        Next
        ' If no day matched, the list is empty and ApagaDoHorario returns at once.
        ApagaDoHorario(idHorarioDatas, Utilizador)
    End Sub


    ''' <summary>
    ''' Deletes every slot of every class in the given school year whose date passes
    ''' UtilService.SQLIsBetween for the range. The log entry carries no class or class year and is
    ''' tagged AppItem.Galmelio.
    ''' </summary>
    Public Sub ApagaHorarios_Auxilio( _
                                     dataInicio As Date, _
                                     dataFim As Date, _
                                     AnoLetivo As Integer, _
                                     Utilizador As String, _
                                     IP As String)

        Dim LogsHorario As New LogHorarioService(Utilizador, IP)
        Dim srvUtil As New UtilService
        Dim sqlStatement As String = ""

        ' The SubSonic select is built with no condition, and a WHERE clause is appended as text.
        ' The clause requires the class to be among those whose AnoLectivo equals @AnoLetivo, and
        ' takes its date test from SQLIsBetween.
        sqlStatement = (From q In DB.Select(HorarioData.Columns.Pk_HorarioDatas).
                                            From(HorarioData.Schema)).BuildSqlStatement() & " WHERE (" & HorarioData.Fk_TurmaColumn.QualifiedName & " IN (SELECT " & Turma.Pk_TurmaColumn.QualifiedName & " FROM " & Tables.Turma & " WHERE (" & Turma.AnoLectivoColumn.QualifiedName & ") = @AnoLetivo))  AND (" & UtilService.SQLIsBetween(HorarioData.Columns.Data, dataInicio, dataFim) & ") "

        ' Runs through SQL.Q with AnoLetivo bound as a parameter; the distinct slot keys are read
        ' from the result.
        Dim horasDayIDs As List(Of Integer) = DataTables.Distinct(Of Integer)(SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, _
                                                                      sqlStatement, _
                                                                      SQL.Parameter("AnoLetivo", AnoLetivo)), HorarioData.Columns.Pk_HorarioDatas)

        Dim toLog As List(Of HorarioGalmelioAlunosParaLogs) = DaHorariosPelosPKsParaLogs(horasDayIDs, UtilService.GetSumariosPorHoraInicioFim).ToList()

        LogsHorario.SetLog("APAGOU HORÁRIOS AUXILIO", toLog, "Apagou Horários do dia (" & dataInicio.ToShortDateString & ") até ao dia (" & dataFim.ToShortDateString & ")", , , , , dataInicio, dataFim, AppItem.Galmelio)

        ApagaDoHorario(horasDayIDs, Utilizador)

    End Sub

    ''' <summary>
    ''' Detaches one teacher from the given slots, leaving the slots and their other teachers
    ''' untouched. A null or empty list returns at once. With RemoverDaBD, the matching rows are
    ''' deleted. Otherwise the rows are kept, both foreign keys are negated, and DeletedBy and
    ''' DeletedOn are stamped. For example, slot 57 with teacher 12 becomes -57 and -12 and no
    ''' longer matches lookups by those positive IDs.
    ''' </summary>
    Public Sub RemoveProfessorDosHorarios(idsHorario As IEnumerable(Of Integer), idProfessor As Integer, UtilizadorLOG As String, Optional RemoverDaBD As Boolean = True)

        If IsNothing(idsHorario) OrElse idsHorario.Count = 0 Then
            Exit Sub
        End If

        Dim DELStatement As String
        If RemoverDaBD Then
            DELStatement = (From q As HorarioProfessore In DB.Delete.
                From(HorarioProfessore.Schema)
                        ).BuildSqlStatement()
        Else
            ' Single quotes in UtilizadorLOG are doubled because the name is written into the SQL
            ' text. GETDATE() stamps the server time.
            DELStatement = "UPDATE " & Tables.HorarioProfessore & " SET " & _
                                                HorarioProfessore.Columns.Fk_HorarioDatas & " = -1 * " & HorarioProfessore.Columns.Fk_HorarioDatas & ", " & _
                                                HorarioProfessore.Columns.Fk_Professor & " = -1 * " & HorarioProfessore.Columns.Fk_Professor & ", " & _
                                                HorarioProfessore.Columns.DeletedBy & " = '" & Replace(UtilizadorLOG, "'", "''") & " (apagou professor do horário)', " & _
                                                HorarioProfessore.Columns.DeletedOn & " = GETDATE()"
        End If
        ' BuildIN writes the slot IDs into the text, while the teacher ID is bound as
        ' @idProfessor. The same WHERE serves the delete and the update.
        DELStatement &= " WHERE " & HorarioProfessore.Columns.Fk_HorarioDatas & " IN " & (UtilService.BuildIN(idsHorario, "")) & " AND " & HorarioProfessore.Columns.Fk_Professor & " = @idProfessor "

        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DELStatement, SQL.Parameter("idProfessor", idProfessor))
    End Sub

    ''' <summary>
    ''' Removes slots together with all their teacher links; every delete routine above ends here. A
    ''' null or empty list returns at once, and Distinct collapses repeated IDs before the IN list
    ''' is built. With RemoverDaBD False, the rows are soft-deleted instead. On slots, the offer,
    ''' shift, class and room keys are negated and ModifiedBy and ModifiedOn are set. On teacher
    ''' links, both keys are negated and DeletedBy and DeletedOn are set.
    ''' </summary>
    Public Sub ApagaDoHorario(idsHorario As IEnumerable(Of Integer), user As String, Optional RemoverDaBD As Boolean = True)

        If IsNothing(idsHorario) OrElse idsHorario.Count = 0 Then
            Exit Sub
        End If

        Dim DELStatement, DELHorProfStatement As String
        ' Both statements share this one IN list.
        Dim inStatement As String = " IN " & UtilService.BuildIN(idsHorario.Distinct, "")

        If RemoverDaBD Then
            DELStatement = (From q As HorarioData In DB.Delete.
                From(HorarioData.Schema)
                        ).BuildSqlStatement()
            DELHorProfStatement = (From q As HorarioProfessore In DB.Delete.
                From(HorarioProfessore.Schema)
                        ).BuildSqlStatement()
        Else
            ' The user name plus the 19-character suffix is cut to 50 characters. A 45-character
            ' name therefore keeps only the first 5 characters of the suffix.
            Dim username As String = Left(user & "(apagou do horário)", 50)

            DELStatement = "UPDATE " & Tables.HorarioData & " SET " & _
                                                HorarioData.Columns.Fk_OfertaCurricular & " = -1 * " & HorarioData.Columns.Fk_OfertaCurricular & ", " & _
                                                HorarioData.Columns.Fk_OfertaTurno & " = -1 * " & HorarioData.Columns.Fk_OfertaTurno & ", " & _
                                                HorarioData.Columns.Fk_Turma & " = -1 * " & HorarioData.Columns.Fk_Turma & ", " & _
                                                HorarioData.Columns.Fk_Sala & " = -1 * " & HorarioData.Columns.Fk_Sala & ", " & _
                                                HorarioData.Columns.ModifiedBy & " = '" & Replace(username, "'", "''") & "', " & _
                                                HorarioData.Columns.ModifiedOn & " = GETDATE()"

            DELHorProfStatement = "UPDATE " & Tables.HorarioProfessore & " SET " & _
                                    HorarioProfessore.Columns.Fk_HorarioDatas & " = -1 * " & HorarioProfessore.Columns.Fk_HorarioDatas & ", " & _
                                    HorarioProfessore.Columns.Fk_Professor & " = -1 * " & HorarioProfessore.Columns.Fk_Professor & ", " & _
                                    HorarioProfessore.Columns.DeletedBy & " = '" & Replace(username, "'", "''") & "', " & _
                                    HorarioProfessore.Columns.DeletedOn & " = GETDATE()"


        End If
        ' The slot statement filters on its primary key, while the link statement filters on its
        ' foreign key to the slot.
        DELStatement &= " WHERE " & HorarioData.Columns.Pk_HorarioDatas & inStatement

        DELHorProfStatement &= " WHERE " & HorarioProfessore.Columns.Fk_HorarioDatas & inStatement


        ' The slot statement runs before the link statement. In soft mode the second WHERE still
        ' finds the links, because the slot update leaves Pk_HorarioDatas unchanged and the links
        ' have not yet been touched.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DELStatement, SQL.EmptyParam)

        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, DELHorProfStatement, SQL.EmptyParam)

    End Sub

End Class
End Namespace
