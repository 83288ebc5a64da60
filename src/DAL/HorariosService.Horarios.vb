Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class HorariosService

    ''' <summary>
    ''' One lesson of a timetable (a HorarioData cell with one of its teachers), as the class,
    ''' teacher and student timetables return it. Other versions of the code call it
    ''' HorarioInovarAlunos.
    ''' </summary>
    Public Class HorarioGalmelioAlunos
        Public Property PKHorario As Integer
        Public Property Dia As Date
        Public Property TempoLectivo As Integer
        Public Property HoraInicio As String
        Public Property HoraTermo As String
        Public Property FK_Turno As Integer
        Public Property FK_Sala As Integer
        Public Property FK_Professor As Integer
        Public Property FK_Turma As Integer
        Public Property FK_Disciplina As Integer
        Public Property Disciplina As String
        Public Property Sigla As String
        Public Property Sala As String
        Public Property Professor As String
        Public Property Ano As String
        Public Property Turma As String
        Public Property FK_OfertaCurricular As Integer
        Public Property NumeroTurno As Integer
        Public Property FK_Ano As Integer
        Public Property AnoLectivo As Integer
        Public Property FK_MatrizCurricular As Integer
        Public Property FK_AnoLectivoTempoLectivo As Integer

        ''' <summary>The lesson's weekday, as a DayOfWeek number (Sunday 0).</summary>
        Public ReadOnly Property DiaSemana_FLOAT As Integer
            Get
                Return Dia.DayOfWeek
            End Get
        End Property

        ''' <summary>The lesson's calendar day, without the time.</summary>
        Public ReadOnly Property DiaCalend As Date
            Get
                Return Dia.Date
            End Get
        End Property

        Public Sub New()
        End Sub

        Public Sub New(PKHorario As Integer, Dia As Date, TempoLectivo As Integer, HoraInicio As String, HoraTermo As String, FK_Turno As Integer, FK_Sala As Integer, FK_Professor As Integer, FK_Turma As Integer, FK_Disciplina As Integer,
                       Disciplina As String, Sigla As String, Sala As String, Professor As String, Ano As String, Turma As String,
                       FK_OfertaCurricular As Integer, NumeroTurno As Integer, FK_Ano As Integer, AnoLectivo As Integer, FK_MatrizCurricular As Integer, FK_AnoLectivoTempoLectivo As Integer)
            Me.PKHorario = PKHorario : Me.Dia = Dia : Me.TempoLectivo = TempoLectivo : Me.HoraInicio = HoraInicio : Me.HoraTermo = HoraTermo
            Me.FK_Turno = FK_Turno : Me.FK_Sala = FK_Sala : Me.FK_Professor = FK_Professor : Me.FK_Turma = FK_Turma : Me.FK_Disciplina = FK_Disciplina
            Me.Disciplina = Disciplina : Me.Sigla = Sigla : Me.Sala = Sala : Me.Professor = Professor : Me.Ano = Ano : Me.Turma = Turma
            Me.FK_OfertaCurricular = FK_OfertaCurricular : Me.NumeroTurno = NumeroTurno : Me.FK_Ano = FK_Ano : Me.AnoLectivo = AnoLectivo : Me.FK_MatrizCurricular = FK_MatrizCurricular : Me.FK_AnoLectivoTempoLectivo = FK_AnoLectivoTempoLectivo
        End Sub
    End Class

    ''' <summary>The same lesson, as the timetable logs record it (HorarioInovarAlunosParaLogs elsewhere).</summary>
    Public Class HorarioGalmelioAlunosParaLogs
        Inherits HorarioGalmelioAlunos
    End Class

    ''' <summary>One lesson of a class's day, as DaHorarioDia returns it.</summary>
    Public Class Horario
        Public Property Dia As Date
        Public Property HoraInicio As String
        Public Property HoraTermo As String
        Public Property Turno As Integer
        Public Property FK_Professor As Integer
        Public Property FK_Turma As Integer
        Public Property FK_Disciplina As Integer
        Public Property Sigla As String
        Public Property Sala As String
        Public Property Professor As String
        Public Property Disciplina As String
        Public Property Ano As String
        Public Property Turma As String
        Public Property FK_TempoLectivo As Integer
        Public Property FK_Sala As Integer
        Public Property FK_OfertaTurno As Integer
        Public Property FK_OfertaCurricular As Integer
        Public Property PKHorario As Integer

        Public Sub New(Dia As Date, HoraInicio As String, HoraTermo As String, Turno As Integer, FK_Professor As Integer, FK_Turma As Integer, FK_Disciplina As Integer, Sigla As String, Sala As String, Professor As String, Disciplina As String, Ano As String, Turma As String,
                       FK_TempoLectivo As Integer, FK_Sala As Integer, FK_OfertaTurno As Integer, FK_OfertaCurricular As Integer, PKHorario As Integer)
            Me.Dia = Dia : Me.HoraInicio = HoraInicio : Me.HoraTermo = HoraTermo : Me.Turno = Turno : Me.FK_Professor = FK_Professor : Me.FK_Turma = FK_Turma : Me.FK_Disciplina = FK_Disciplina
            Me.Sigla = Sigla : Me.Sala = Sala : Me.Professor = Professor : Me.Disciplina = Disciplina : Me.Ano = Ano : Me.Turma = Turma
            Me.FK_TempoLectivo = FK_TempoLectivo : Me.FK_Sala = FK_Sala : Me.FK_OfertaTurno = FK_OfertaTurno : Me.FK_OfertaCurricular = FK_OfertaCurricular : Me.PKHorario = PKHorario
        End Sub
    End Class

    ''' <summary>One period of a printed timetable: its start and end time ("HH:mm").</summary>
    Public Class Tempo
        Public Property HoraInicio As String
        Public Property HoraTermo As String
    End Class

    ''' <summary>
    ''' The holidays (by day) that the printed class timetable leaves out; Nothing, the default,
    ''' keeps every lesson.
    ''' </summary>
    Public Property FeriadosDictionary As Dictionary(Of Date, String)

    ''' <summary>
    ''' The periods of a printed timetable when summaries go by start and end time: each distinct
    ''' start and end time of the lessons, in order of start and then of end.
    ''' </summary>
    Private Function ConstroiListaTemposP077_SumariosInicioFim(Horarios As List(Of HorarioGalmelioAlunos)) As List(Of Tempo)
        Return Horarios.Select(Function(h) Tuple.Create(h.HoraInicio, h.HoraTermo)).Distinct().OrderBy(Function(t) t.Item1).ThenBy(Function(t) t.Item2) _
            .Select(Function(t) New Tempo With {.HoraInicio = t.Item1, .HoraTermo = t.Item2}).ToList()
    End Function

    ''' <summary>
    ''' The timetable lessons that a lesson summary stands for: the class's lessons of its day and
    ''' shift in its slot (at its start time when summaries go by start and end time), one per teacher.
    ''' </summary>
    Public Function DaHorarioPeloSumario(Sumario As ProfessorSumario) As List(Of Horario)
        Dim PorHoraInicioFim As Boolean = UtilService.GetSumariosPorHoraInicioFim()
        Return DaHorarioDia(Sumario.Fk_Turma, Sumario.DataSumario, New Turma(Sumario.Fk_Turma).AnoLectivo, PorHoraInicioFim) _
            .Where(Function(h) h.FK_OfertaTurno = Sumario.Fk_OfertaTurno AndAlso If(PorHoraInicioFim, h.HoraInicio = Sumario.HoraInicio, h.FK_TempoLectivo = Sumario.Fk_TempoLectivo)).ToList()
    End Function

    ''' <summary>
    ''' The timetable query the readers share: one row per cell and teacher, the teacher being the
    ''' cell's own (HorarioProfessore) or else the shift's (ProfessorTurno), with the class, subject,
    ''' room and the class's grid slot. Where is added as it is; with ComProfessores False the teacher
    ''' joins are left out.
    ''' </summary>
    Private Shared Function DaQueryHorariosBase(Where As String, ComProfessores As Boolean) As String
        Dim hd = Tables.HorarioData, ot = Tables.OfertaTurno, oc = Tables.OfertaCurricular, t = Tables.Turma, grelha = Tables.AnoLectivoTempoLectivoTurma
        Dim sq = "SELECT " & HorarioData.Pk_HorarioDatasColumn.QualifiedName & ", " & HorarioData.DataColumn.QualifiedName & ", " & HorarioData.TempoLectivoColumn.QualifiedName & ", " &
                 HorarioData.HoraInicioColumn.QualifiedName & ", " & HorarioData.HoraTermoColumn.QualifiedName & ", " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & ", " &
                 HorarioData.Fk_SalaColumn.QualifiedName & ", " & HorarioData.Fk_TurmaColumn.QualifiedName & ", " & HorarioData.Fk_OfertaCurricularColumn.QualifiedName & ", " &
                 OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & ", " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", " &
                 If(ComProfessores, "ISNULL(" & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & ", " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & ")", "0") & " AS FK_Professor, " &
                 "ISNULL(" & OfertaTurno.NumeroColumn.QualifiedName & ", 0) AS Numero, " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.SiglaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " &
                 Turma.Fk_AnoColumn.QualifiedName & ", " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.AnoLectivoColumn.QualifiedName & ", " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " & Sala.Schema.QualifiedName & ".[" & Sala.Columns.Abreviatura & "]" & ", " &
                 AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn.QualifiedName & ", " & AnoLectivoTempoLectivoTurma.HoraInicioColumn.QualifiedName & " AS HoraInicioTempo, " & AnoLectivoTempoLectivoTurma.HoraTermoColumn.QualifiedName & " AS HoraTermoTempo " &
                 "FROM " & hd & " INNER JOIN " & t & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & HorarioData.Fk_TurmaColumn.QualifiedName &
                 " INNER JOIN " & oc & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & HorarioData.Fk_OfertaCurricularColumn.QualifiedName &
                 " INNER JOIN " & Tables.DistribuicaoCurricular & " ON " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName &
                 " INNER JOIN " & Tables.MatrizCurricular & " ON " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName &
                 " INNER JOIN " & Tables.Disciplina & " ON " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName &
                 " LEFT OUTER JOIN " & ot & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName &
                 " LEFT OUTER JOIN " & Tables.Sala & " ON " & Sala.Schema.QualifiedName & ".[" & Sala.Columns.Pk_Sala & "]" & " = " & HorarioData.Fk_SalaColumn.QualifiedName &
                 " LEFT OUTER JOIN " & Tables.AnoLectivo & " ON " & AnoLectivo.AnoColumn.QualifiedName & " = " & Turma.AnoLectivoColumn.QualifiedName &
                 " LEFT OUTER JOIN " & grelha & " ON " & AnoLectivoTempoLectivoTurma.Fk_AnoLectivoColumn.QualifiedName & " = " & AnoLectivo.Pk_AnoLectivoColumn.QualifiedName &
                 " AND " & AnoLectivoTempoLectivoTurma.Fk_TurmaSeAplicavelColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " AND " & AnoLectivoTempoLectivoTurma.TempoColumn.QualifiedName & " = " & HorarioData.TempoLectivoColumn.QualifiedName
        If ComProfessores Then
            sq &= " LEFT OUTER JOIN " & Tables.HorarioProfessore & " ON " & HorarioProfessore.Fk_HorarioDatasColumn.QualifiedName & " = " & HorarioData.Pk_HorarioDatasColumn.QualifiedName &
                  " LEFT OUTER JOIN " & Tables.ProfessorTurno & " ON " & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName &
                  " AND (" & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & " IS NULL OR " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " = " & HorarioProfessore.Fk_ProfessorColumn.QualifiedName & ")"
        End If
        Return sq & " WHERE " & Where & " ORDER BY " & HorarioData.DataColumn.QualifiedName & ", " & HorarioData.TempoLectivoColumn.QualifiedName
    End Function

    ''' <summary>
    ''' Reads the lessons of a DaQueryHorariosBase query. Without SumariosPorHoraInicioFim a cell's
    ''' blank times come from the class's grid slot; NomeAbreviado keeps the first two words of the
    ''' teacher's name.
    ''' </summary>
    Private Shared Function LeHorarios(Of T As {HorarioGalmelioAlunos, New})(sql As String, SumariosPorHoraInicioFim As Boolean, NomeAbreviado As Boolean) As List(Of T)
        Dim dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
        Dim nomes = UtilService.HashNomesProfessores(DataTables.Distinct(dt, "FK_Professor"))
        Dim res As New List(Of T)
        For Each r As DataRow In dt.Rows
            Dim h As New T
            h.PKHorario = r.Try(HorarioData.Columns.Pk_HorarioDatas, 0) : h.Dia = r.Try(HorarioData.Columns.Data, Date.MinValue).Date
            h.TempoLectivo = r.Try(HorarioData.Columns.TempoLectivo, 0)
            h.HoraInicio = r.Try(HorarioData.Columns.HoraInicio, "") : h.HoraTermo = r.Try(HorarioData.Columns.HoraTermo, "")
            If Not SumariosPorHoraInicioFim AndAlso String.IsNullOrWhiteSpace(h.HoraInicio) Then h.HoraInicio = r.Try("HoraInicioTempo", "")
            If Not SumariosPorHoraInicioFim AndAlso String.IsNullOrWhiteSpace(h.HoraTermo) Then h.HoraTermo = r.Try("HoraTermoTempo", "")
            h.FK_Turno = r.Try(HorarioData.Columns.Fk_OfertaTurno, 0) : h.FK_Sala = r.Try(HorarioData.Columns.Fk_Sala, 0) : h.FK_Professor = r.Try("FK_Professor", 0)
            h.FK_Turma = r.Try(HorarioData.Columns.Fk_Turma, 0) : h.FK_Disciplina = r.Try(Disciplina.Columns.Pk_Disciplina, 0) : h.FK_OfertaCurricular = r.Try(HorarioData.Columns.Fk_OfertaCurricular, 0)
            h.Disciplina = r.Try(Disciplina.Columns.NomeExtenso, "") : h.Sigla = r.Try(Disciplina.Columns.Sigla, "") : h.Sala = r.Try(Sala.Columns.Abreviatura, "")
            h.Professor = If(nomes.ContainsKey(h.FK_Professor), nomes(h.FK_Professor), "")
            If NomeAbreviado Then h.Professor = String.Join(" ", h.Professor.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Take(2))
            h.FK_Ano = r.Try(Turma.Columns.Fk_Ano, 0) : h.Ano = UtilService.GetDescricaoAnoCurricular(h.FK_Ano, True) : h.Turma = r.Try(Turma.Columns.Designacao, "")
            h.AnoLectivo = r.Try(Turma.Columns.AnoLectivo, 0) : h.FK_MatrizCurricular = r.Try(MatrizCurricular.Columns.Pk_MatrizCurricular, 0) : h.NumeroTurno = r.Try("Numero", 0)
            h.FK_AnoLectivoTempoLectivo = r.Try(AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo, 0)
            res.Add(h)
        Next
        Return res
    End Function

    Private Shared Function DaHorarioGalmelioAlunosAPartirDaQueryBase(sql As String, SumariosPorHoraInicioFim As Boolean, NomeAbreviado As Boolean) As IEnumerable(Of HorarioGalmelioAlunos)
        Return LeHorarios(Of HorarioGalmelioAlunos)(sql, SumariosPorHoraInicioFim, NomeAbreviado)
    End Function

    ''' <summary>A teacher's lessons: the query already keeps his rows only.</summary>
    Private Shared Function DaHorarioGalmelioAlunosAPartirDaQueryBaseProfessores(idProfessor As Integer, anoLectivo As Integer, sql As String, SumariosPorHoraInicioFim As Boolean) As IEnumerable(Of HorarioGalmelioAlunos)
        Return LeHorarios(Of HorarioGalmelioAlunos)(sql, SumariosPorHoraInicioFim, False)
    End Function

    ''' <summary>The lessons of the given cells, one per cell and teacher, as the logs record them.</summary>
    Public Shared Function DaHorariosPelosPKsParaLogs(PKsHorarios As IEnumerable(Of Integer), SumariosPorHoraInicioFim As Boolean, Optional NomeAbreviado As Boolean = False) As IEnumerable(Of HorarioGalmelioAlunosParaLogs)
        If PKsHorarios Is Nothing OrElse Not PKsHorarios.Any() Then Return New List(Of HorarioGalmelioAlunosParaLogs)
        Return LeHorarios(Of HorarioGalmelioAlunosParaLogs)(DaQueryHorariosBase(HorarioData.Pk_HorarioDatasColumn.QualifiedName & " IN " & UtilService.BuildIN(PKsHorarios, ""), True), SumariosPorHoraInicioFim, NomeAbreviado)
    End Function

End Class
End Namespace

Namespace DAL
''' <summary>The school year's lesson slots (tempos lectivos) of a class, from its grid.</summary>
Public Class ProfissionalAnoLectivoService
    ''' <summary>
    ''' The class's slots in the school year Ano of school IDEscola, by slot number. A non-empty
    ''' HoraInicio or HoraTermo keeps only the slot that starts or ends then.
    ''' </summary>
    Public Shared Function DaListaTemposLectivos(IDEscola As Integer, Ano As Integer, IDTurma As Integer, HoraInicio As String, HoraTermo As String) As IEnumerable(Of DALDTOs.DTOTempoLectivo)
        Dim anos = DB.Select.From(AnoLectivo.Schema).Where(AnoLectivo.Columns.Ano).IsEqualTo(Ano).And(AnoLectivo.Columns.Fk_Escola).IsEqualTo(IDEscola).ExecuteAsCollection(Of AnoLectivoCollection)()
        If anos.Count = 0 Then Return New List(Of DALDTOs.DTOTempoLectivo)
        Return (From t In DB.Select.From(AnoLectivoTempoLectivoTurma.Schema).Where(AnoLectivoTempoLectivoTurma.Columns.Fk_AnoLectivo).IsEqualTo(anos.First().Pk_AnoLectivo) _
                         .And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).IsEqualTo(IDTurma).ExecuteAsCollection(Of AnoLectivoTempoLectivoTurmaCollection)()
                Where (HoraInicio = "" OrElse t.HoraInicio = HoraInicio) AndAlso (HoraTermo = "" OrElse t.HoraTermo = HoraTermo)
                Order By t.Tempo
                Select New DALDTOs.DTOTempoLectivo With {.Tempo = t.Tempo, .Inicio = t.HoraInicio, .Fim = t.HoraTermo}).ToList()
    End Function
End Class
End Namespace

Namespace DAL
''' <summary>The school's rooms (H_Sala).</summary>
Public Class SalasService
    ''' <summary>Deletes the room; UtilizadorLOG names who did it.</summary>
    Public Sub ApagaSala(IDSala As Integer, UtilizadorLOG As String)
        Sala.Delete(IDSala)
    End Sub
End Class
End Namespace

Namespace DALDTOs
''' <summary>One lesson slot of a class's grid: its number and its start and end times.</summary>
Public Class DTOTempoLectivo
    Public Property Tempo As Integer
    Public Property Inicio As String
    Public Property Fim As String
End Class
End Namespace
