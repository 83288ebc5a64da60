' Builds timetable data from stored schedule cells. DaListaHorario loads a class's cells for a
' week of dates, enriches them with subject, turn, room and teacher data, and returns one weekly
' row per tempo with a day entry per weekday. Each student overload of DaHorarioAlunoEntreDatas
' first rejects bad arguments, then builds a WHERE clause that restricts cells to the offering
' turns the student is enrolled in within a date range. Both overloads hand that clause to
' DaHorarioAlunoEntreDatasCommon, which runs the shared base query and maps it.
' DaPKsHorarioSemProfessor lists the cells of a class and turn that have no teacher row.
Imports System.Data.SqlClient
Imports InovarDal
Imports InovarDal.DALIDENT
Imports GalmelioMais.Core
Imports System.Linq
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Domain
Imports GalmelioMais.Core.Shared
Imports BriteRix.DALDTOs
Imports System.Web.Script.Services
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports InovarCl
Imports InovarCl.CL
Imports InovarCl.GLOBAL_.Profissional
Imports SubSonic
Imports ServiceStack.Text
Imports UpdatesProfissional
Imports InovarServices.GLOBAL_.Profissional
Imports BriteRix.DAL.HorariosService.HorarioGalmelioAlunos
Imports GalmelioMais.Core.Extensions.Sql
Imports System.Web

Namespace DAL

  ''' <summary>
  ''' Descrição breve de HorariosService
  ''' </summary>
  Partial Public Class HorariosService

    ''' <summary>
    ''' Requires at least six entries in datas, because the grid loop reads datas.Item(0) to
    ''' datas.Item(5) and throws otherwise. The result holds one DTOHorarioSemanal for each tempo
    ''' from 1 to the highest defined tempo number. Each one carries a DTOHorarioDatas for each of
    ''' the six days, filled with cell details or left with an empty detail list.
    ''' </summary>
    Public Function DaListaHorario(ByVal AnoLectivo As Integer, ByVal idTurma As Integer, ByVal datas As List(Of Date), inicioPriPeriodo As Date, termoTerPeriodo As Date, SumariosPorHoraInicioFim As Boolean) As List(Of DTOHorarioSemanal)

      ' Keyed by tempo number, so all cells of a given tempo across the six days share one weekly
      ' row.
      Dim horarios As Dictionary(Of Integer, DTOHorarioSemanal) = New Dictionary(Of Integer, DTOHorarioSemanal)
      Dim utilDB As New UtilService
      Dim idOfertas As Dictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))
      ' Fallback used only when the class defines no tempo with a positive number.
      Dim Numero_Max_Tempos As Integer = 15

      'verifica se turma tem definicao de grelha/tempos feita
      AnoLectivoService.CheckTurmaTemGrelhaTempos_PeloAno(AnoLectivo, idTurma, "HorarioService » DaListaHorario")

      'caso aja alguma turma com multiplas disciplinas associadas já espera que seja lectivo apenas no fim-feira (
      Dim sqlOfertasVariosTurnos = "SELECT " & OfertaTurno.Columns.Fk_OfertaCurricular & " " &
                "FROM " & Tables.OfertaTurno & " INNER JOIN " &
                Tables.OfertaCurricular & " ON " &
                Tables.OfertaTurno & "." & OfertaTurno.Columns.Fk_OfertaCurricular & " = " &
                OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " " &
                "WHERE(" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @idTurma) " &
                "GROUP BY " & OfertaTurno.Columns.Fk_OfertaCurricular & " " &
                "HAVING (COUNT(" & OfertaTurno.Columns.Fk_OfertaCurricular & ") > 1)"

      ' Returns the class's offerings that have more than one turn row. Later, a subject shown
      ' alone in a slot still gets its turn suffix when its offering is one of these.
      Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlOfertasVariosTurnos, SQL.Parameter("idTurma", idTurma))

      Dim idOfertasNaoTurma As New List(Of Integer)

      For Each dr As DataRow In dt.Rows
        ' The column value is read with a fallback of 0 when it cannot be taken from the row.
        idOfertasNaoTurma.Add(Data.DataRows.Try(Of Integer)(dr, OfertaTurno.Columns.Fk_OfertaCurricular, 0))
      Next

      'tempo lectivo
      Dim TemposLectivos As List(Of DTOTempoLectivo) = ProfissionalAnoLectivoService.DaListaTemposLectivos(1, AnoLectivo, idTurma, "", "").ToList()
      If TemposLectivos Is Nothing Then
        TemposLectivos = New List(Of DTOTempoLectivo)
      End If
      ' Takes the highest positive tempo number. For example, tempos 0, 1 through 8 give 8, and a
      ' list with no positive tempo keeps 15.
      Numero_Max_Tempos = TemposLectivos.Where(Function(t) t.Tempo > 0).[Select](Function(t) t.Tempo).DefaultIfEmpty(Numero_Max_Tempos).Max()

      'gerar query para buscar cadeirs selecionadas nos tempos lectivos
      Dim DaHorariosPorDatas = DB.[Select](
        HorarioData.Columns.Pk_HorarioDatas,
        HorarioData.Columns.Data,
        HorarioData.Columns.TempoLectivo,
        HorarioData.Columns.Fk_OfertaTurno,
        HorarioData.Columns.Fk_Sala,
        HorarioData.Columns.Fk_OfertaCurricular,
        HorarioData.Columns.HoraInicio,
        HorarioData.Columns.HoraTermo
      ).From(HorarioData.Schema).Where(
        HorarioData.Columns.Fk_Turma
      ).IsEqualTo(idTurma).And(
        HorarioData.Columns.Data
      ).In(datas).OrderAsc(HorarioData.Columns.Data).ExecuteDataSet()

      ' One row per offering turn referenced by the loaded cells, holding sigla, discipline, turn
      ' number, turn key and offering key. Rows are added later by position, so this column order
      ' matters.
      Dim DadosOferta = DB.[Select](
        New Aggregate(Disciplina.Columns.Sigla, "Sigla", AggregateFunction.GroupBy),
        New Aggregate(Disciplina.Columns.Pk_Disciplina, "Pk_Disciplina", AggregateFunction.GroupBy),
        New Aggregate(OfertaTurno.Columns.Numero, "Numero", AggregateFunction.GroupBy),
        New Aggregate(OfertaTurno.Columns.Pk_OfertaTurno, "Pk_OfertaTurno", AggregateFunction.GroupBy),
        New Aggregate(OfertaTurno.Columns.Fk_OfertaCurricular, "FK_OfertaCurricular", AggregateFunction.GroupBy)
      ).From(OfertaCurricular.Schema).InnerJoin(
        DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn
      ).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn
      ).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn
      ).InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn
      ).Where(OfertaTurno.Columns.Pk_OfertaTurno
      ).In(DaHorariosPorDatas.Tables(0).Distinct(Of Integer)(HorarioData.Columns.Fk_OfertaTurno)).ExecuteDataSet()

      'PK's das Ofertas associadas em GERAL
      Dim listPkOferta As New List(Of Integer)
      ' Cells with turn key 0 belong to a whole offering rather than a turn, so their offering
      ' keys are collected to fetch subject data separately.
      Dim rowsPoe = DaHorariosPorDatas.Tables(0).Select("FK_OfertaTurno = 0")
      For Each pOferta In rowsPoe
        listPkOferta.Add(CInt(pOferta.Item("FK_OfertaCurricular")))
      Next

      ' Subject data for those turn-less offerings, queried by offering key only.
      Dim DadosOfertas = DB.[Select](
        New Aggregate(Disciplina.Columns.Sigla, "Sigla", AggregateFunction.GroupBy),
        New Aggregate(Disciplina.Columns.Pk_Disciplina, "Pk_Disciplina", AggregateFunction.GroupBy),
        New Aggregate(OfertaCurricular.Columns.Pk_OfertaCurricular, "Pk_OfertaCurricular", AggregateFunction.GroupBy)
      ).From(OfertaCurricular.Schema).InnerJoin(
        DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn
      ).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn
      ).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn
      ).Where(
        OfertaCurricular.Columns.Pk_OfertaCurricular).In(listPkOferta).ExecuteDataSet()

      '######## COLECIONAR OS PROFESSORES ASSOCIADOS
      idOfertas = GetFKsProfessoresDasCelulasHorario(DaHorariosPorDatas.Tables(0).Distinct(Of Integer)(HorarioData.Columns.Pk_HorarioDatas))

      ' Merges the turn-less offerings into DadosOferta with turn number 0 and turn key 0. A cell
      ' whose turn key is 0 then matches them through the "Pk_OfertaTurno = 0" filter below. The
      ' positional values follow the column order of the query that built DadosOferta.
      For Each dr As DataRow In DadosOfertas.Tables(0).Rows
        DadosOferta.Tables(0).Rows.Add(
          CStr(dr.Item("Sigla")),
          CInt(dr.Item("PK_Disciplina")),
          0,
          0,
          CInt(dr.Item("Pk_OfertaCurricular"))
        )
      Next
      ' Marks the appended rows as unchanged. DataTable.Select still finds them.
      DadosOferta.AcceptChanges()

      'colocar as horas dos tempos letivos
      Dim hashSalas = UtilService.HashSala(DaHorariosPorDatas.Tables(0).Distinct(Of Integer)(HorarioData.Columns.Fk_Sala))

      ' Keyed by the date's short text followed by the tempo number, so each day and tempo pair
      ' has exactly one DTOHorarioDatas that all matching cells add into.
      Dim keyDts As New Dictionary(Of String, DTOHorarioDatas)

      ' Only the first six dates are used. A date that falls on a Sunday matches no case below and
      ' is not attached to any weekday property.
      For i As Integer = 0 To 5
        Dim iData = datas.Item(i)

        For numeroTempo As Integer = 1 To Numero_Max_Tempos

          ' Nothing when the tempo number has no definition, for example a gap in the numbering or
          ' the default maximum of 15.
          Dim tempoL = TemposLectivos.FirstOrDefault(
            Function(t)
              Return t.Tempo = numeroTempo
            End Function)

          Dim selecionado As DataRow()

          ' In this mode a cell matches when its start and end times equal those of tempo numeroTempo and
          ' its TempoLectivo is 1. In the other mode TempoLectivo holds the tempo number itself.
          ' tempoL is Nothing when no tempo numeroTempo is defined.
          If SumariosPorHoraInicioFim AndAlso tempoL Is Nothing Then

            ' In hour-matching mode, an undefined tempo cannot be matched by times, so the slot is
            ' treated as empty.
            selecionado = New DataRow() {}

          ElseIf SumariosPorHoraInicioFim Then

            ' DataTable.Select expressions need date literals in #month/day/year# form whatever
            ' the culture. Start and end times are compared as text against the tempo's values.
            selecionado = DaHorariosPorDatas.Tables(0).Select(String.Join(" AND ",
              (HorarioData.Columns.TempoLectivo & " = 1"),
              (HorarioData.Columns.Data & " = #" & iData.Month & "/" & iData.Day & "/" & iData.Year & "#"),
              (HorarioData.Columns.HoraInicio & " = '" & tempoL.Inicio & "'"),
              (HorarioData.Columns.HoraTermo & " = '" & tempoL.Fim & "'")
            ))

          Else

            ' In tempo-number mode, a cell matches when its TempoLectivo equals the current tempo
            ' number on that date.
            selecionado = DaHorariosPorDatas.Tables(0).Select(
              (HorarioData.Columns.TempoLectivo & " = " & numeroTempo) & " AND " & (HorarioData.Columns.Data & " = #" & iData.Month & "/" & iData.Day & "/" & iData.Year & "#"))

          End If


          ' An empty slot still creates the weekly row and a day entry with an empty detail list,
          ' so every tempo row has all six weekdays present.
          If selecionado.Count = 0 Then

            Dim horarioSemanal As New DTOHorarioSemanal
            Dim chave2 = numeroTempo
            If Not horarios.ContainsKey(chave2) Then horarios(chave2) = New DTOHorarioSemanal
            horarioSemanal = horarios(chave2)
            horarioSemanal.Tempo = chave2
            horarioSemanal.FK_Turma = idTurma


            Dim keyDt = iData.ToShortDateString & chave2

            If Not keyDts.ContainsKey(keyDt) Then keyDts(keyDt) = New DTOHorarioDatas
            Dim horarioDia = keyDts(keyDt)

            horarioDia.Data = iData
            horarioDia.DetalhesHorario = New List(Of DTOHorarioDatasDetalhes)

            Select Case iData.DayOfWeek
              Case DayOfWeek.Monday
                horarioSemanal.Segunda = horarioDia
              Case DayOfWeek.Tuesday
                horarioSemanal.Terca = horarioDia
              Case DayOfWeek.Wednesday
                horarioSemanal.Quarta = horarioDia
              Case DayOfWeek.Thursday
                horarioSemanal.Quinta = horarioDia
              Case DayOfWeek.Friday
                horarioSemanal.Sexta = horarioDia
              Case DayOfWeek.Saturday
                horarioSemanal.Sabado = horarioDia
            End Select

          Else

            ' Several cells can share a slot, for example different turns. Each one looks up the
            ' same weekly row and day entry and adds its own details.
            For Each r In selecionado

              Dim horarioSemanal As New DTOHorarioSemanal
              Dim chave2 = numeroTempo
              If Not horarios.ContainsKey(chave2) Then horarios(chave2) = New DTOHorarioSemanal
              horarioSemanal = horarios(chave2)
              horarioSemanal.Tempo = chave2
              horarioSemanal.FK_Turma = idTurma

              Dim detalhes As New List(Of DTOHorarioDatasDetalhes)


              Dim pt As Boolean = False
              If CInt(r.Item(HorarioData.Columns.Fk_OfertaTurno)) <> 0 Then

              End If

              ' Matches DadosOferta rows for this cell's offering and turn. A turn-less cell
              ' matches the rows appended with turn key 0.
              For Each rr In DadosOferta.Tables(0).Select("Fk_OfertaCurricular = " & CInt(r(HorarioData.Columns.Fk_OfertaCurricular)) & " AND Pk_OfertaTurno = " & CInt(r(HorarioData.Columns.Fk_OfertaTurno)))
                Dim pTurno = CInt(rr.Item("Numero"))

                Dim SiglaDis As String = ""

                Dim abreviaturaSala As String = ""
                ' When the offering has more than one row among the loaded data, turns are being
                ' distinguished, so the turn number is appended unless it is 0. For example, turn
                ' 2 becomes the sigla followed by " T(2)".
                If DadosOferta.Tables(0).Select("Fk_OfertaCurricular = " & CInt(r(HorarioData.Columns.Fk_OfertaCurricular)) & "").Length > 1 Then

                  If pTurno = 0 Then
                    SiglaDis = CStr(rr.Item("Sigla"))
                  Else
                    SiglaDis = CStr(rr.Item("Sigla")) & " T(" & pTurno & ")"
                  End If

                Else
                  ' When only one row is loaded, the suffix depends on whether the offering has
                  ' several turns defined for the class, taken from the first query.
                  If idOfertasNaoTurma.Contains(CInt(r(HorarioData.Columns.Fk_OfertaCurricular))) Then
                    SiglaDis = CStr(rr.Item("Sigla")) & " T(" & pTurno & ")"
                  Else
                    SiglaDis = CStr(rr.Item("Sigla"))
                  End If

                End If

                ' The room abbreviation stays empty when the cell's room key is not in the loaded
                ' room map, for example a cell with no room.
                If hashSalas.ContainsKey(CInt(r(HorarioData.Columns.Fk_Sala))) Then
                  abreviaturaSala = hashSalas(CInt(r(HorarioData.Columns.Fk_Sala))).Abreviatura
                End If


                ' Start and end times fall back to the tempo's own times when the cell's values
                ' cannot be read. The seventh argument is always 0 here.
                Dim detalhe As New DTOHorarioDatasDetalhes(
                  Data.DataRows.Try(Of Integer)(r, HorarioData.Columns.Pk_HorarioDatas, 0),
                  Data.DataRows.Try(Of Integer)(r, HorarioData.Columns.Fk_OfertaTurno, 0),
                  SiglaDis,
                  Data.DataRows.Try(Of Integer)(r, HorarioData.Columns.Fk_Sala, 0),
                  abreviaturaSala,
                  Data.DataRows.Try(Of Integer)(r, HorarioData.Columns.Fk_OfertaCurricular, 0),
                  0,
                  Data.DataRows.Try(Of String)(r, HorarioData.Columns.HoraInicio, tempoL.Inicio),
                  Data.DataRows.Try(Of String)(r, HorarioData.Columns.HoraTermo, tempoL.Fim)
                )
                'vamos adicionar os professores associados se existirem
                If idOfertas.ContainsKey(detalhe.PK_HorarioDatas) Then
                  ' Teacher keys come from the map built earlier, keyed by cell key. A cell with
                  ' no entry keeps whatever FKProfessores the constructor gives it.
                  detalhe.FKProfessores = idOfertas(detalhe.PK_HorarioDatas)
                End If
                detalhes.Add(detalhe)
              Next

              Dim keyDt = iData.ToShortDateString & chave2

              If Not keyDts.ContainsKey(keyDt) Then keyDts(keyDt) = New DTOHorarioDatas
              Dim horarioDia = keyDts(keyDt)

              horarioDia.Data = iData

              horarioDia.DetalhesHorario.AddRange(detalhes)

              Select Case iData.DayOfWeek
                Case DayOfWeek.Monday
                  horarioSemanal.Segunda = horarioDia
                Case DayOfWeek.Tuesday
                  horarioSemanal.Terca = horarioDia
                Case DayOfWeek.Wednesday
                  horarioSemanal.Quarta = horarioDia
                Case DayOfWeek.Thursday
                  horarioSemanal.Quinta = horarioDia
                Case DayOfWeek.Friday
                  horarioSemanal.Sexta = horarioDia
                Case DayOfWeek.Saturday
                  horarioSemanal.Sabado = horarioDia
              End Select

            Next

          End If

        Next
      Next


      ' Returns one weekly row per tempo number that was visited.
      Return horarios.Values.ToList

    End Function

    ''' <summary>
    ''' iSystem #19456 Ensino Não Superior | Horário: inclusão de informações no iMob
    ''' Devolve o horário relativo a um período de tempo
    ''' </summary>
    ''' <param name="fkAluno">aluno a quem pertence o horário</param>
    ''' <param name="DataInicio">Data Inicial do periodo a consultar</param>
    ''' <param name="DataFim">Data Final do periodo a consultar</param>
    ''' <returns>IEnumerable(Of HorarioGalmelioAlunos)</returns>
    ''' <remarks>
    ''' '''Pode ser usado pelo Inovar mais e pelo Inovar Mob
    ''' Só aluna aulas com lesão
    ''' </remarks>
    Public Shared Function DaHorarioAlunoEntreDatas(fkAluno As Integer, DataInicio As Date, DataFim As Date, AnoLectivo As Integer, SumariosPorHoraInicioFim As Boolean) As IEnumerable(Of HorarioGalmelioAlunos)

      ' Returns an empty list without querying when the student or year is 0, when either date is
      ' a Date.MinValue or Date.MaxValue sentinel, or when the range is inverted.
      If ({fkAluno, AnoLectivo}.Contains(0) OrElse
          {Date.MinValue, Date.MaxValue}.Contains(DataInicio) OrElse
          {Date.MinValue, Date.MaxValue}.Contains(DataFim)) OrElse
          DataInicio > DataFim Then

        Return New List(Of HorarioGalmelioAlunos)
      End If

      ' SubSonic builds the SELECT and joins, and the WHERE is appended as text. It excludes
      ' enrolment lines in state 5 and offerings with zero workload, and limits rows to this year
      ' and student. Only integer values are concatenated into the SQL.
      Dim subQueryIDsOfertasTurno As String = DB.Select("DISTINCT " & OfertaTurno.Columns.Pk_OfertaTurno) _
      .From(OfertaCurricular.Schema) _
      .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
      .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
      .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
      .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
      .BuildSqlStatement() &
       " WHERE " & LinhaMatricula.Columns.Fk_SituacaoMatricula & " <> 5 " & vbCrLf &
      "   AND " & OfertaCurricular.Columns.CargaHoraria & " > 0 " & vbCrLf &
      "   AND " & Turma.Columns.AnoLectivo & " = " & AnoLectivo & vbCrLf &
      "   AND " & Matricula.Columns.Fk_Aluno & " = " & fkAluno

      ' Keeps cells of the student's offering turns whose date falls in the range. Both bounds are
      ' cut to the day, so times of day are ignored.
      Dim queryWhere As String =
        OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " IN (" & subQueryIDsOfertasTurno & ")" & vbCrLf &
        "   AND " & UtilService.SQLIsBetween(HorarioData.Columns.Data, DataInicio.Date, DataFim.Date)

      ' The matching overload with enrolment key and optional date filter is built the same way,
      ' and both share the common mapping.
      Return DaHorarioAlunoEntreDatasCommon(queryWhere, SumariosPorHoraInicioFim)

    End Function

    ''' <summary>
    ''' iSystem #19456 Ensino Não Superior | Horário: inclusão de informações no iMob
    ''' Devolve o horário relativo a um período de tempo
    ''' </summary>
    ''' <param name="fkMatricula">Matrícula da qual se pretende obter os dados</param>
    ''' <param name="DataInicio">Data Inicial do periodo a consultar</param>
    ''' <param name="DataFim">Data Final do periodo a consultar</param>
    ''' <param name="SumariosPorHoraInicioFim">Indica se se faz GroupBy das aulas por hora de início e termo (Específico para TorviNex)</param>
    ''' <param name="dataFiltro">Devolver apenas resultados alterados após a data</param>
    ''' <param name="NomeAbreviado">Devolver apenas as primeiras duas palavras do nome do aluno</param>
    ''' <returns>IEnumerable(Of HorarioGalmelioAlunos)</returns>
    ''' <remarks>
    ''' '''Pode ser usado pelo Inovar mais e pelo Inovar Mob
    ''' Só aluna aulas com lesão
    ''' </remarks>
    Public Shared Function DaHorarioAlunoEntreDatas(fkMatricula As Integer, DataInicio As Date, DataFim As Date,
                                                    SumariosPorHoraInicioFim As Boolean,
                                                    dataFiltro As Date?,
                                                    Optional NomeAbreviado As Boolean = False) As IEnumerable(Of HorarioGalmelioAlunos)

      ' Same argument guard as the student overload, but no year check, because the enrolment key
      ' already fixes the enrolment.
      If (fkMatricula = 0 OrElse
          {Date.MinValue, Date.MaxValue}.Contains(DataInicio) OrElse
          {Date.MinValue, Date.MaxValue}.Contains(DataFim)) OrElse
          DataInicio > DataFim Then

        Return New List(Of HorarioGalmelioAlunos)
      End If

      ' Same offering-turn subquery as the student overload, filtered by enrolment key instead of
      ' student and year.
      Dim subQueryIDsOfertasTurno As String = DB.Select("DISTINCT " & OfertaTurno.Columns.Pk_OfertaTurno) _
        .From(OfertaCurricular.Schema) _
        .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
        .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
        .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
        .BuildSqlStatement() &
        " WHERE " & LinhaMatricula.Columns.Fk_SituacaoMatricula & " <> 5 " & vbCrLf &
        "   AND " & OfertaCurricular.Columns.CargaHoraria & " > 0 " & vbCrLf &
        "   AND " & Matricula.Columns.Pk_Matricula & " = " & fkMatricula

      Dim queryWhere As String =
        OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " IN (" & subQueryIDsOfertasTurno & ")" & vbCrLf &
        "   AND " & UtilService.SQLIsBetween(HorarioData.Columns.Data, DataInicio.Date, DataFim.Date)

      ' When a filter date is given, only cells modified on or after it are returned, which lets a
      ' caller fetch changes since an earlier sync.
      If dataFiltro.HasValue Then
        queryWhere &= " AND " & UtilService.SQLDateGreaterOrEqual(HorarioData.ModifiedOnColumn.QualifiedName, dataFiltro.Value)
      End If

      ' NomeAbreviado is passed through to the mapping step. It is not used in building the query.
      Return DaHorarioAlunoEntreDatasCommon(queryWhere, SumariosPorHoraInicioFim, NomeAbreviado)

    End Function

    ''' <summary>
    ''' Shared by both student overloads. It wraps the caller's WHERE clause in the base timetable
    ''' query and turns the result into HorarioGalmelioAlunos items with the same hour-matching
    ''' mode.
    ''' </summary>
    Private Shared Function DaHorarioAlunoEntreDatasCommon(queryWhere As String, SumariosPorHoraInicioFim As Boolean, Optional NomeAbreviado As Boolean = False) As IEnumerable(Of HorarioGalmelioAlunos)

      Dim res As New List(Of HorarioGalmelioAlunos)

      Dim sql = DaQueryHorariosBase(queryWhere, True)

      Return DaHorarioGalmelioAlunosAPartirDaQueryBase(sql, SumariosPorHoraInicioFim, NomeAbreviado)

    End Function
    ''' <summary>
    ''' Returns the keys of cells for one class and one offering turn within the date range that
    ''' have no linked teacher.
    ''' </summary>
    Protected Friend Function DaPKsHorarioSemProfessor(dataInicio As Date, dataTermo As Date, pkTurma As Integer, pkOfertaTurno As Integer) As IEnumerable(Of Integer)

      ' The left outer join keeps cells with no teacher row. The IS NULL test on the teacher
      ' column then keeps only those cells.
      Dim query = DB.Select("DISTINCT " & HorarioData.Columns.Pk_HorarioDatas) _
      .From(HorarioData.Schema) _
      .LeftOuterJoin(HorarioProfessore.Fk_HorarioDatasColumn, HorarioData.Pk_HorarioDatasColumn) _
      .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, HorarioData.Fk_OfertaCurricularColumn) _
      .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
      .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
      .BuildSqlStatement() &
      " WHERE " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " = @pkOfertaTurno  AND " &
                  HorarioData.Fk_TurmaColumn.QualifiedName & " = @pkTurma  AND " & UtilService.SQLIsBetween(HorarioData.DataColumn.QualifiedName, dataInicio, dataTermo) &
       " AND " & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & " IS NULL"

      ' Class and turn go in as SQL parameters. The date bounds are written into the text by
      ' SQLIsBetween.
      Dim dt = SQL.Q(BdItem.Profissional, query, SQL.Parameter("pkOfertaTurno", pkOfertaTurno), SQL.Parameter("pkTurma", pkTurma))
      ' Duplicate keys are removed, since the joins could otherwise repeat a cell.
      Return dt.Distinct(HorarioData.Columns.Pk_HorarioDatas)

    End Function
  End Class

End Namespace
