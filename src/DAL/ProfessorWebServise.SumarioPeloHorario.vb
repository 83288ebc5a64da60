' These routines read and write the teaching summaries ("sumários") recorded by teachers, along
' with the schedule, shift and recovery-exam data around them, all through the SubSonic provider's
' database. The two schedule methods resolve a curricular offer in the same way, from the given
' shift offer or else from the first shift offer found for the discipline, class and teacher, and
' then query HorarioData for the given day. Other methods copy a summary's stored values into the
' deleted-summary table or the summary log, look up teacher keys by tax number, and repoint module
' distributions across summaries that share a joint-lesson key. The key returned by
' RegistaLogSumarioInicial is what RegistaLogSumarioFinal expects as IDSumarioLog, so the initial
' snapshot must be written before the summary changes and the final one after.
Imports BriteRix.BaseDados
Imports SubSonic
Imports BriteRix.DALProcessosAdmin
Imports BriteRix.DALInquerito
Imports BriteRix.DALBiblioteca
Imports BriteRix.DALCurso
Imports BriteRix.DALGestor

Imports System.ServiceModel
Imports BriteRix.Servicos
Imports System.Data.SqlClient
Imports BriteRix.DALSAP
Imports BriteRix.Constantes
Imports ServiceStack.Text
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports BriteRix.DALIDENT
Imports BriteRix.DALAuxiliar
Imports BriteRix.DALMensagens
Imports System.Web.UI.WebControls
Imports BriteRix.DALDTOs
Imports BriteRix.DALEstagios
Imports BriteRix.DALHorario

Namespace DAL
Partial Public Class ProfessorWebServise

    ''' <summary>
    ''' Verifica se o professor pode fazer sumario para um determinada hora
    ''' </summary>
    ''' <param name="Dia">Dia </param>
    ''' <param name="IDTempo">ID do tempo</param>
    ''' <param name="IDProfessor">ID Professor</param>
    ''' <param name="IDOfertaTurno">ID Oferta Turno</param>
    ''' <param name="IDTurma">ID Turma</param>
    ''' <param name="IDDisciplina">ID Disciplina</param>
    ''' <returns></returns>
    ''' <remarks>01/04/2014</remarks>
    Public Function VerificaProfessorPodeFazerSumarioPeloHorario(Dia As DateTime, IDTempo As Integer, IDProfessor As Integer, IDOfertaTurno As Integer, IDTurma As Integer, IDDisciplina As Integer) As Boolean

        ' Stays 0 when no shift offer can be resolved, and the query below then filters on
        ' curricular offer 0.
        Dim IDOferta As Integer = 0
        ' A zero time slot means no slot was chosen, so the method answers False before loading
        ' the slot or touching the schedule.
        If IDTempo = 0 Then
            Return False
        End If

        ' A Disciplina do horario
        Dim Tempo = New AnoLectivoTempoLectivoTurma(IDTempo)
        Dim sSQL As String
        Dim dThorario As DataTable

        ' With no shift offer given, only the curricular offer of the first shift offer returned
        ' is used. IDOfertaTurno itself stays 0 and is still bound below, so in that case only
        ' schedule rows stored with shift offer 0 can match.
        If IDOfertaTurno = 0 Then
            Dim ListaIDOfertaTurno As List(Of Integer) = ServicoCurso.DaListaIDOfertaTurnoDisciplinaComTurnos(IDDisciplina, IDTurma, IDProfessor)
            ' An empty list leaves IDOferta at 0.
            If ListaIDOfertaTurno.Count > 0 Then
                Dim cOfertaTurno As OfertaTurno = New OfertaTurno(ListaIDOfertaTurno(0))
                IDOferta = cOfertaTurno.Fk_OfertaCurricular

            End If
        Else
            Dim cOfertaTurno As OfertaTurno = New OfertaTurno(IDOfertaTurno)
            IDOferta = cOfertaTurno.Fk_OfertaCurricular
        End If

        sSQL = ""
        ' The date test goes through UtilService.SQLDateEqual with Dia.Date, so the time of day in
        ' Dia plays no part. The slot's Tempo value is written into the text, while the IDs are
        ' bound as parameters. Grouping by the primary key gives one row per schedule entry.
        sSQL = "SELECT " & HorarioData.Columns.Pk_HorarioDatas & " "
        sSQL += "FROM " & Tables.HorarioData & " "
        sSQL += "WHERE (" & UtilService.SQLDateEqual(HorarioData.Columns.Data, Dia.Date) & ") AND (" & HorarioData.Columns.TempoLectivo & " = " & Tempo.Tempo & ") AND (" & HorarioData.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) AND (" & HorarioData.Columns.Fk_Turma & " = @IDTurma) AND (" & HorarioData.Columns.Fk_OfertaCurricular & " = @IDOfertaCurricular) "
        sSQL += "GROUP BY " & HorarioData.Columns.Pk_HorarioDatas
        dThorario = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, SQL.Parameter("IDOfertaTurno", IDOfertaTurno), SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDOfertaCurricular", IDOferta))
        ' No matching schedule entry means the teacher has no slot to summarise at that time.
        If dThorario.Rows.Count = 0 Then
            Return False
        Else

            ' Only the first row is inspected, so one non-null key is enough; for example, two
            ' matching entries still give True.
            If dThorario.Rows(0).Item(0) Is DBNull.Value Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Devolve a lista de tempos possível de fazer sumário para um determinada hora
    ''' </summary>
    ''' <param name="Dia">Dia a marcar</param>
    ''' <param name="IDProfessor">ID Professor</param>
    ''' <param name="IDOfertaTurno">ID Oferta Turno</param>
    ''' <param name="IDTurma">ID Turma</param>
    ''' <param name="IDDisciplina">ID Disciplina</param>
    ''' <returns></returns>
    ''' <remarks>02/04/2014</remarks>
    Public Function DaListaTemposLivresSumarioPeloHorario(Dia As DateTime, IDProfessor As Integer, IDOfertaTurno As Integer, IDTurma As Integer, IDDisciplina As Integer) As List(Of Integer)
        ' Each element is a TempoLectivo slot number, not a key; the list is empty when nothing
        ' matches.
        Dim ListaRetornar As New List(Of Integer)
        Dim IDOferta As Integer = 0

        ' A Disciplina do horario
        Dim sSQL As String
        Dim dThorario As DataTable

        ' Resolves the curricular offer exactly as VerificaProfessorPodeFazerSumarioPeloHorario
        ' does, with the same consequence that a zero IDOfertaTurno is still bound as 0.
        If IDOfertaTurno = 0 Then
            Dim ListaIDOfertaTurno As List(Of Integer) = ServicoCurso.DaListaIDOfertaTurnoDisciplinaComTurnos(IDDisciplina, IDTurma, IDProfessor)
            If ListaIDOfertaTurno.Count > 0 Then
                Dim cOfertaTurno As OfertaTurno = New OfertaTurno(ListaIDOfertaTurno(0))
                IDOferta = cOfertaTurno.Fk_OfertaCurricular

            End If
        Else
            Dim cOfertaTurno As OfertaTurno = New OfertaTurno(IDOfertaTurno)
            IDOferta = cOfertaTurno.Fk_OfertaCurricular
        End If

        sSQL = ""

        ' The left outer join keeps schedule entries that have no HorarioProfessore row, which
        ' then carry a null Fk_Professor. DISTINCT collapses a slot that appears under several
        ' teachers. BuildSqlStatement yields only the SELECT, FROM and JOIN text, and the WHERE
        ' clause is appended by hand below.
        sSQL = DB.Select("DISTINCT " & HorarioData.Columns.TempoLectivo).From(HorarioData.Schema).LeftOuterJoin(HorarioProfessore.Fk_HorarioDatasColumn, HorarioData.Pk_HorarioDatasColumn).BuildSqlStatement
        sSQL += " WHERE (" & UtilService.SQLDateEqual(HorarioData.Columns.Data, Dia.Date) & ") AND " & HorarioData.Columns.Fk_OfertaTurno & " = @IDOfertaTurno " & " AND " & HorarioData.Columns.Fk_OfertaCurricular & " = @IDOfertaCurricular "
        ' A slot counts when nobody is assigned to it or this teacher is. For example, slot 3
        ' assigned only to another teacher is left out, but slot 3 assigned to both that teacher
        ' and this one comes back once.
        sSQL += " AND " & HorarioData.Columns.Fk_Turma & " = @IDTurma " & " AND (" & HorarioProfessore.Columns.Fk_Professor & " IS NULL OR " & HorarioProfessore.Columns.Fk_Professor & " = @IDProfessor)"

        dThorario = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, SQL.Parameter("IDOfertaTurno", IDOfertaTurno), SQL.Parameter("IDOfertaCurricular", IDOferta), SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDProfessor", IDProfessor))

        Dim drRow As DataRow
        For Each drRow In dThorario.Rows
            ' Read by the literal name TempoLectivo, which must match the column selected above.
            ' Order follows whatever the database returns.
            ListaRetornar.Add(CInt(drRow.Item("TempoLectivo")))

        Next
        Return ListaRetornar
    End Function

    ''' <summary>
    ''' Verifica se o Turno tem mais que um professor uma disciplina. Aulas Conjuntas
    ''' </summary>
    ''' <param name="IDOfertaTurno">ID Oferta Turno</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificaTurnoTemMaisQueUmProfessor(IDOfertaTurno As Integer) As Boolean
        Dim ds As DataSet
        Dim sSQL As SqlQuery
        ' Grouping on the teacher column returns one row per distinct teacher linked to the shift
        ' offer. For example, links to teachers 5, 5 and 8 give two rows, so the result is True.
        sSQL = DB.Select(New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema)
        sSQL.Where(ProfessorTurno.Columns.Fk_OfertaTurno).IsEqualTo(IDOfertaTurno)

        ds = sSQL.ExecuteDataSet()

        Return ds.Tables(0).Rows.Count > 1
    End Function

    ''' <summary>
    ''' Verifica se o Professor Pode dar aulas a todos os Turmas de uma Diciplina
    ''' </summary>
    ''' <param name="FK_Turma">ID da Turma</param>
    ''' <param name="FK_Disciplina">ID da Disciplina</param>
    ''' <param name="FK_Professor">ID do Professor</param>
    ''' <returns>Booelan</returns>
    ''' <remarks></remarks>
    Public Function CheckProfessorDaTodosTurnos(FK_Turma As Integer, FK_Disciplina As Integer, FK_Professor As Integer) As Boolean
        ' Any zero ID answers False without querying.
        If FK_Turma = 0 OrElse FK_Disciplina = 0 Then Return False
        If FK_Professor = 0 Then Return False

        ' Starting at -1 lets the first Numero read replace it, even when that Numero is 0.
        Dim intCountProfessores As Integer = -1
        Dim intMyCount As Integer = 0

        ' One row per active ProfessorTurno link of every shift in the class's curricular offers
        ' for the discipline, with the shift's Numero alongside. Filtering on Activo from the
        ' left-joined table drops shifts that have no teacher row at all.
        Dim dsLista As DataSet = DB.Select(ProfessorTurno.Fk_ProfessorColumn.QualifiedName, OfertaTurno.NumeroColumn.QualifiedName).From(OfertaTurno.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .LeftOuterJoin(ProfessorTurno.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
            .Where(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(FK_Disciplina) _
            .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(FK_Turma) _
            .And(ProfessorTurno.Columns.Activo).IsEqualTo(1) _
            .ExecuteDataSet()

        For Each oRowLista As DataRow In dsLista.Tables(0).Rows
            ' The highest shift number seen is taken as the number of shifts; a null Numero counts
            ' as 0.
            Dim intNumeroProfessoresByTurno As Integer = oRowLista.Try("Numero", 0)
            If intNumeroProfessoresByTurno > intCountProfessores Then intCountProfessores = intNumeroProfessoresByTurno

            ' Counts the active links this teacher has across those shifts.
            If oRowLista.Try("FK_Professor", 0) = FK_Professor Then
                intMyCount += 1
            End If

        Next

        ' True only when there is more than one shift and the teacher's link count equals the
        ' highest shift number. For example, with shifts 1 and 2 and the teacher linked to both,
        ' the maximum is 2 and the count is 2, giving True. If the teacher is linked only to shift
        ' 1, 1 differs from 2 and the answer is False. A single-shift discipline always gives
        ' False.
        If intCountProfessores > 1 AndAlso intCountProfessores = intMyCount Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Devolve a lista de IDs de disciplinas associadas ao professor para dar exames na Epoca de Recuperação e que ainda não deram todos os modulos
    ''' </summary>
    ''' <param name="IDProfessor">ID Professor</param>
    ''' <param name="AnoLectivo">ano Lectivo</param>
    ''' <param name="IDEscola">IDEscola</param>
    ''' <returns>List(Of System.Int32)</returns>
    ''' <remarks>14/05/2013</remarks>
    Public Function DaListaDisciplinasExamesEpocaRecuperacaoDoProfessor(IDProfessor As Integer, AnoLectivo As Integer, IDEscola As Integer) As List(Of Integer)
        Dim dsLista As New DataSet
        Dim ListaDisciplinasRetornar As New List(Of Integer)

        ' Grouping on the recovery calendar's discipline column, aliased IDDisciplina, gives the
        ' disciplines this teacher has in that school's recovery periods for the year.
        dsLista = DB.Select(New Aggregate(CalendarioEpocaRecuperacao.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy)) _
            .From(EpocasRecuperacao.Schema) _
            .InnerJoin(CalendarioEpocaRecuperacao.Fk_EpocaRecuperacaoColumn, EpocasRecuperacao.Pk_EpocaRecuperacaoColumn) _
            .Where(CalendarioEpocaRecuperacao.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
            .And(EpocasRecuperacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
            .And(EpocasRecuperacao.Columns.Ano).IsEqualTo(AnoLectivo) _
            .ExecuteDataSet()

        ' The Contains check keeps the list free of repeats, and order follows the rows returned.
        For Each oRowLista As DataRow In dsLista.Tables(0).Rows
            If Not ListaDisciplinasRetornar.Contains(CInt(oRowLista.Item("IDDisciplina"))) Then ListaDisciplinasRetornar.Add(CInt(oRowLista.Item("IDDisciplina")))
        Next

        Return ListaDisciplinasRetornar
    End Function

    ''' <summary>
    ''' Devolve a lista de IDs de Modulos associadas ao professor/disciplina para dar exames na Epoca de Recuperação e que ainda não deram todos os modulos
    ''' </summary>
    ''' <param name="IDProfessor">ID Professor</param>
    ''' <param name="AnoLectivo">ano Lectivo</param>
    ''' <param name="IDEscola">ID Escola</param>
    ''' <param name="IDEpoca">ID Epoca</param>
    ''' <returns></returns>
    ''' <remarks>14/05/2013</remarks>
    Public Function DaListaModulosExamesEpocaRecuperacaoDoProfessor(IDProfessor As Integer, IDDisciplina As Integer, AnoLectivo As Integer, IDEscola As Integer, IDEpoca As Integer) As List(Of Integer)
        Dim dsLista As New DataSet
        Dim ListaModulosRetornar As New List(Of Integer)

        ' Same pattern as the discipline list, narrowed to one recovery period and one discipline
        ' and grouped on the module column aliased IDModulo.
        dsLista = DB.Select(New Aggregate(CalendarioEpocaRecuperacao.Fk_ModuloColumn, "IDModulo", AggregateFunction.GroupBy)) _
            .From(EpocasRecuperacao.Schema) _
            .InnerJoin(CalendarioEpocaRecuperacao.Fk_EpocaRecuperacaoColumn, EpocasRecuperacao.Pk_EpocaRecuperacaoColumn) _
            .Where(CalendarioEpocaRecuperacao.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
            .And(CalendarioEpocaRecuperacao.Columns.Fk_EpocaRecuperacao).IsEqualTo(IDEpoca) _
            .And(CalendarioEpocaRecuperacao.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
            .And(EpocasRecuperacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
            .And(EpocasRecuperacao.Columns.Ano).IsEqualTo(AnoLectivo) _
            .ExecuteDataSet()

        ' Repeats are skipped, so each module ID appears once.
        For Each oRowLista As DataRow In dsLista.Tables(0).Rows
            If Not ListaModulosRetornar.Contains(CInt(oRowLista.Item("IDModulo"))) Then ListaModulosRetornar.Add(CInt(oRowLista.Item("IDModulo")))
        Next

        Return ListaModulosRetornar
    End Function

    ''' <summary>
    ''' Guarda o registo na tabela de Sumários Apagados da descrição do sumário
    ''' </summary>
    ''' <param name="IDSumario">ID Sumário apagado</param>
    ''' <param name="IDUtilizador">ID Utilizador</param>
    ''' <param name="TipoUtilizador">Tipo Utilizador</param>
    ''' <param name="EnderecoIP">Endereço IP</param>
    ''' <param name="UtilizadorLOG">Utilizador a guardar na BD</param>
    Public Sub GuardaRegistoSumarioApagado(IDSumario As Integer, IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String, UtilizadorLOG As String)
        ' The summary must still exist in the database when this runs, because every copied value
        ' is read from its stored row.
        Dim oSumario As New ProfessorSumario(IDSumario)
        Dim oSumarioApagado As New ProfessorSumarioApagado

        oSumarioApagado.Fk_Sumario = IDSumario
        oSumarioApagado.Fk_Professor = oSumario.Fk_Professor
        oSumarioApagado.DataSumario = oSumario.DataSumario
        oSumarioApagado.Fk_TempoLectivo = oSumario.Fk_TempoLectivo
        oSumarioApagado.Fk_Turma = oSumario.Fk_Turma
        oSumarioApagado.Fk_OfertaTurno = oSumario.Fk_OfertaTurno
        oSumarioApagado.Fk_Disciplina = oSumario.Fk_Disciplina
        oSumarioApagado.NumeroSumario = oSumario.NumeroSumario
        oSumarioApagado.Descricao = oSumario.DescricaoSumario
        oSumarioApagado.Fk_DistribuicaoModulo = oSumario.Fk_DistribuicaoModulo
        oSumarioApagado.HoraInicio = oSumario.HoraInicio
        oSumarioApagado.HoraFim = oSumario.HoraFim
        oSumarioApagado.Fk_Utilizador = IDUtilizador
        ' Left leaves strings of 255 characters or fewer unchanged and cuts longer ones to 255.
        oSumarioApagado.TipoUtilizador = Left(TipoUtilizador, 255)
        oSumarioApagado.EnderecoIP = EnderecoIP

        ' The unnumbered flag is copied only when the source has a value; otherwise the new record
        ' keeps its default.
        If oSumario.SumarioNaoNumeradoHasValue Then oSumarioApagado.SumarioNaoNumerado = oSumario.SumarioNaoNumerado

        ' UtilizadorLOG is the user name recorded by the save.
        oSumarioApagado.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' Guarda o registo na tabela de Log dos Sumários a Descrição Inicial do Sumário (antes de ser alterada)
    ''' </summary>
    ''' <param name="IDSumario">ID Sumário</param>
    ''' <param name="IDUtilizador">ID Utilizador</param>
    ''' <param name="TipoUtilizador">Tipo do Utilizador</param>
    ''' <param name="EnderecoIP">EndereçoIP</param>
    ''' <param name="UtilizadorLOG">Utilizador a guardar na BD</param>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Function RegistaLogSumarioInicial(IDSumario As Integer, IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String, UtilizadorLOG As String) As Integer
        Dim oSumarioLog As New ProfessorSumarioLog

        oSumarioLog.Fk_Sumario = IDSumario
        ' IDSumario 0 stands for a summary that does not exist yet, so every initial field is set
        ' to zero or empty and the initial date is marked as having no value.
        If IDSumario = 0 Then
            oSumarioLog.Fk_ProfessorInicial = 0
            oSumarioLog.DataSumarioInicialHasValue = False
            oSumarioLog.Fk_TempoLectivoInicial = 0
            oSumarioLog.Fk_TurmaInicial = 0
            oSumarioLog.Fk_OfertaTurnoInicial = 0
            oSumarioLog.Fk_DisciplinaInicial = 0
            oSumarioLog.NumeroSumarioInicial = 0
            oSumarioLog.DescricaoInicial = ""
            oSumarioLog.Fk_DistribuicaoModuloInicial = 0
            oSumarioLog.HoraInicioInicial = ""
            oSumarioLog.HoraFimInicial = ""
            oSumarioLog.SumarioNaoNumeradoInicial = False
        Else
            ' An existing summary has its current values stored in the Inicial columns as the
            ' before-change snapshot.
            Dim OSumario As New ProfessorSumario(IDSumario)
            oSumarioLog.Fk_ProfessorInicial = OSumario.Fk_Professor
            oSumarioLog.DataSumarioInicial = OSumario.DataSumario
            oSumarioLog.Fk_TempoLectivoInicial = OSumario.Fk_TempoLectivo
            oSumarioLog.Fk_TurmaInicial = OSumario.Fk_Turma
            oSumarioLog.Fk_OfertaTurnoInicial = OSumario.Fk_OfertaTurno
            oSumarioLog.Fk_DisciplinaInicial = OSumario.Fk_Disciplina
            oSumarioLog.NumeroSumarioInicial = OSumario.NumeroSumario
            oSumarioLog.DescricaoInicial = OSumario.DescricaoSumario
            oSumarioLog.Fk_DistribuicaoModuloInicial = OSumario.Fk_DistribuicaoModulo
            oSumarioLog.HoraInicioInicial = OSumario.HoraInicio
            oSumarioLog.HoraFimInicial = OSumario.HoraFim
            If OSumario.SumarioNaoNumeradoHasValue Then oSumarioLog.SumarioNaoNumeradoInicial = OSumario.SumarioNaoNumerado

        End If
        oSumarioLog.Fk_Utilizador = IDUtilizador
        oSumarioLog.TipoUtilizador = Left(TipoUtilizador, 255)
        oSumarioLog.EnderecoIP = EnderecoIP

        oSumarioLog.Save(UtilizadorLOG)
        ' The key assigned by the save, which the caller passes on to RegistaLogSumarioFinal.
        Return oSumarioLog.Pk_ProfessorSumarioLog
    End Function

    ''' <summary>
    ''' Actualiza o registo na tabela de Log dos Sumários a Descrição do Sumário já Alterada
    ''' </summary>
    ''' <param name="IDSumarioLog">ID Sumário Log</param>
    ''' <param name="IDSumario">ID Sumário</param>
    ''' <param name="UtilizadorLOG">Utilizador a guardar na BD</param>
    ''' <remarks></remarks>
    Public Sub RegistaLogSumarioFinal(IDSumarioLog As Integer, IDSumario As Integer, UtilizadorLOG As String)
        ' Loads the log row written by RegistaLogSumarioInicial and fills its non-Inicial columns
        ' with the summary's values after the change.
        Dim OSumario As New ProfessorSumario(IDSumario)
        Dim OSumarioLog As New ProfessorSumarioLog(IDSumarioLog)

        ' Overwritten here, so a log started with IDSumario 0 for a new summary receives the
        ' summary's real key at this point.
        OSumarioLog.Fk_Sumario = IDSumario
        OSumarioLog.Fk_Professor = OSumario.Fk_Professor
        OSumarioLog.DataSumario = OSumario.DataSumario
        OSumarioLog.Fk_TempoLectivo = OSumario.Fk_TempoLectivo
        OSumarioLog.Fk_Turma = OSumario.Fk_Turma
        OSumarioLog.Fk_OfertaTurno = OSumario.Fk_OfertaTurno
        OSumarioLog.Fk_Disciplina = OSumario.Fk_Disciplina
        OSumarioLog.NumeroSumario = OSumario.NumeroSumario
        OSumarioLog.Descricao = OSumario.DescricaoSumario
        OSumarioLog.Fk_DistribuicaoModulo = OSumario.Fk_DistribuicaoModulo
        OSumarioLog.HoraInicio = OSumario.HoraInicio
        OSumarioLog.HoraFim = OSumario.HoraFim
        ' As in the initial snapshot, the flag is copied only when the summary has a value for it.
        If OSumario.SumarioNaoNumeradoHasValue Then OSumarioLog.SumarioNaoNumerado = OSumario.SumarioNaoNumerado
        OSumarioLog.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' Devolve Texto do Ultimo sumário
    ''' </summary>
    ''' <param name="IDProfessor">ID Professor </param>
    ''' <param name="IDOfertaTurno">ID Oferta Turno</param>
    ''' <param name="IDTurma">ID Turma</param>
    ''' <param name="IDDisciplina">ID disciplina</param>
    ''' <param name="IDDistribuicaoModulo">ID distribuição Modulo</param>
    ''' <returns>string</returns>
    ''' <remarks>28/07/2015</remarks>
    Public Function RecuperaTextoUltimoSumario(IDProfessor As Integer, IDOfertaTurno As Integer, IDTurma As Integer, IDDisciplina As Integer, IDDistribuicaoModulo As Integer) As String
        Dim StrReturn As String = ""
        Dim sSQL As String
        sSQL = ""
        ' DataSumario is selected but only the first column, the description, is read.
        sSQL = "SELECT " & ProfessorSumario.Columns.DescricaoSumario & ", " & ProfessorSumario.Columns.DataSumario & " "
        sSQL += "FROM " & Tables.ProfessorSumario & " "
        sSQL += "WHERE (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) AND (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ProfessorSumario.Columns.Fk_Professor & " = @IDProfessor) AND (" & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " = @IDDistribuicaoModulo) "
        ' Descending number order puts the highest-numbered summary for this teacher, shift offer,
        ' class, discipline and module distribution first. No rows or a null description both give
        ' an empty string.
        sSQL += "ORDER BY " & ProfessorSumario.Columns.NumeroSumario & " DESC "
        Dim dtListaSumarios As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, SQL.Parameter("IDOfertaTurno", IDOfertaTurno), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDProfessor", IDProfessor), SQL.Parameter("IDDistribuicaoModulo", IDDistribuicaoModulo))

        If dtListaSumarios.Rows.Count > 0 Then
            If Not dtListaSumarios.Rows(0).Item(0) Is DBNull.Value Then
                StrReturn = CStr(dtListaSumarios.Rows(0).Item(0))
            End If
        End If
        Return StrReturn
    End Function

    ''' <summary>
    ''' Altera a distribuição de modulo pelo Sumário
    ''' </summary>
    ''' <param name="idSumario"></param>
    ''' <param name="IDDistribuicaoModulo"></param>
    ''' <param name="UtilizadorLOG"></param>
    ''' <param name="ActualizaSumariosAC"></param>
    ''' <remarks>09/02/2016</remarks>
    Public Sub AlteraDistribuicaoModuloDoSumario(idSumario As Integer, IDDistribuicaoModulo As Integer,
                                                 UtilizadorLOG As String, ActualizaSumariosAC As Boolean)

        ' The summary is loaded by key, and IsNew below stays set when no row exists, in which
        ' case nothing is saved.
        Dim oSumario As New ProfessorSumario(idSumario)

        If oSumario.IsNew Then Exit Sub
        oSumario.Fk_DistribuicaoModulo = IDDistribuicaoModulo
        ' The summary itself is saved before the joint-lesson checks, so it changes even when the
        ' linked summaries are left alone.
        oSumario.Save(UtilizadorLOG)

        ' Atualiza o resto
        Dim SumarioAC As String = oSumario.SumarioAulasConjuntas
        ' Summaries are linked only through an equal SumarioAulasConjuntas value, and a blank
        ' value means there is nothing else to update.
        If String.IsNullOrWhiteSpace(SumarioAC) Then Exit Sub

        If Not ActualizaSumariosAC Then Exit Sub

        Dim sService As New ModuloService

        ' Loaded for its Fk_ModuloCurricular, the curricular module that each linked summary
        ' should point to in its own offer.
        Dim DistribuicaoModulo As New DistribuicaoModulo(IDDistribuicaoModulo)


        ' Every other summary sharing the joint-lesson key; the one just saved is excluded by its
        ' key.
        Dim Lista As ProfessorSumarioCollection = DB.SelectAllColumnsFrom(Of ProfessorSumario)() _
            .Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(SumarioAC) _
            .And(ProfessorSumario.Columns.Pk_ProfessorSumario).IsNotEqualTo(oSumario.Pk_ProfessorSumario) _
            .ExecuteAsCollection(Of ProfessorSumarioCollection)()

        ' Maps each shift offer used by those summaries to its curricular offer, keyed by
        ' Pk_OfertaTurno.
        Dim IDsOfertaTurnos As Dictionary(Of Integer, Integer) = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno, OfertaTurno.Columns.Fk_OfertaCurricular) _
            .From(OfertaTurno.Schema) _
            .Where(OfertaTurno.Columns.Pk_OfertaTurno).In(From x In Lista Select x.Fk_OfertaTurno).ExecuteDataSet.Tables(0).ToDictionary(Of Integer, Integer)(OfertaTurno.Columns.Pk_OfertaTurno, OfertaTurno.Columns.Fk_OfertaCurricular)

        Dim NovaDistribuicao As New Dictionary(Of Integer, Integer) 'IDOfertaTurno, IDDistribuicaoModulo
        For Each Item In IDsOfertaTurnos
            ' For each shift offer, asks ModuloService for the distribution of the same curricular
            ' module within that shift's curricular offer. ActualizaSumariosAC is always True by
            ' this point.
            NovaDistribuicao(Item.Key) = sService.DaIDDistribuicaoModulo(Item.Value, DistribuicaoModulo.Fk_ModuloCurricular, True, ActualizaSumariosAC)
        Next

        ' The loop reuses oSumario as its control variable, so after this point that variable no
        ' longer refers to the summary loaded at the start.
        For Each oSumario In Lista
            ' A shift offer missing from the map gets distribution 0.
            oSumario.Fk_DistribuicaoModulo = NovaDistribuicao.Try(oSumario.Fk_OfertaTurno, 0)

        Next

        ' All linked summaries are saved together with the same log user.
        Lista.BatchSave(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Gets the PK docente pelo nif.
    ''' </summary>
    ''' <param name="NIF">The NIF.</param>
    ''' <returns></returns>
    Public Function GetPKDocentePeloNif(NIF As String) As Integer
        ' Matches the tax number exactly and takes the first row if several teachers share it. No
        ' row or a null key both return 0.
        Dim Ds As DataSet = DB.Select(DALIDENT.Professor.Columns.Pk_Professor) _
            .From(DALIDENT.Professor.Schema).Where(DALIDENT.Professor.Columns.NumeroContribuinte).IsEqualTo(NIF).ExecuteDataSet

        If Ds.Tables(0).Rows.Count = 0 Then Return 0
        If Ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then Return 0
        Return CInt(Ds.Tables(0).Rows(0).Item(0))
    End Function

    ''' <summary>
    ''' Gets the PK docente pelo nif.
    ''' </summary>
    ''' <param name="NIF">The NIF.</param>
    ''' <returns></returns>
    Public Function GetPKDocentePeloNifENome(NIF As String, Nome As String) As Integer
        ' Same lookup as GetPKDocentePeloNif, but the name must also match exactly.
        Dim Ds As DataSet = DB.Select(DALIDENT.Professor.Columns.Pk_Professor) _
            .From(DALIDENT.Professor.Schema) _
            .Where(DALIDENT.Professor.Columns.NumeroContribuinte).IsEqualTo(NIF) _
            .And(DALIDENT.Professor.Columns.Nome).IsEqualTo(Nome) _
            .ExecuteDataSet

        If Ds.Tables(0).Rows.Count = 0 Then Return 0
        If Ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then Return 0
        Return CInt(Ds.Tables(0).Rows(0).Item(0))
    End Function

    ''' <summary>
    ''' Entries with Grupo 0 are skipped and left unchanged in the database. Every other entry loads
    ''' its record by PK_GrupoAulasConjuntas, or starts a new one when that key has no row, and gets
    ''' its shift-teacher link and group set before all are saved in one batch.
    ''' </summary>
    Public Sub GravaGrupoAulasConjuntas(AulasConjuntas As List(Of DTOGrupoAulasConjuntas), UtilizadorLOG As String)
        Dim ListaCollection As New GrupoAulasConjuntaCollection

        For Each x In AulasConjuntas
            If x.Grupo = 0 Then Continue For

            Dim oItem As New GrupoAulasConjunta(x.PK_GrupoAulasConjuntas)
            oItem.Fk_OfertaTurnoProfessor = x.FK_OfertaProfessor
            oItem.Grupo = x.Grupo
            ListaCollection.Add(oItem)
        Next

        ListaCollection.BatchSave(UtilizadorLOG)

    End Sub

End Class
End Namespace
