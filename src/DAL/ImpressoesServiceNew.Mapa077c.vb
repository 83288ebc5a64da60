' Builds one teacher's weekly timetable grid as a DataTable, with one row per lesson period that
' has a defined start time and, for each weekday from Monday to Saturday, a subject cell and a
' room cell. ImprimirMapa077c first loads the teacher's classes through ProfessorService. For each
' class it gathers the weekly schedule from HorariosService and the teacher's active subject
' offerings, and merges these into one list and one lookup table. For each period it then gets the
' time range from AnoLectivoService and keeps only schedule entries whose offering, and shift when
' one is set, appears in that lookup. Entries that share a cell are joined with CRLF, so the
' subject and room columns line up line by line.
Imports System.Data
Imports System.Data.SqlClient

Imports SubSonic
Imports System.Linq
Imports System.Collections.Generic
Imports BriteRix.DALDTOs

Namespace DAL

    Partial Public Class ImpressoesServiceNew

#Region "Mapa de Funcionamento"


        ''' <summary>
        ''' Returns a table of 13 string columns whose rows are sorted by period number.
        ''' AnoCurricular123 only filters which classes ProfessorService returns. The week dates,
        ''' the school-year bounds and SumariosPorHoraInicioFim are passed unchanged to
        ''' HorariosService.DaListaHorario for every class.
        ''' </summary>
        Public Function ImprimirMapa077c(IDEscola As Integer, AnoLetivo As Integer, IDDocente As Integer, datasDaSemana As List(Of DateTime), InicioAnoLect As DateTime, FimAnoLect As DateTime, AnoCurricular123 As Boolean, SumariosPorHoraInicioFim As Boolean) As DataTable

            ' New service instances are created on every call, and nothing is shared between
            ' calls.
            Dim horariosserv As New HorariosService
            Dim anoLectivoService As New AnoLectivoService
            Dim professorService As New ProfessorService

            Dim _DT As New DataTable
            Dim disciplinas As String = ""

            ' Column order must match the array given to Rows.Add at the end of the period loop:
            ' the time label first, then Disciplina/Sala pairs from Monday to Saturday. Reordering
            ' or adding a column without changing that array shifts every value.
            _DT.Columns.Add("Horas_Intervalo", GetType(String))
            _DT.Columns.Add("Disciplina_2Feira", GetType(String))
            _DT.Columns.Add("Sala_2Feira", GetType(String))
            _DT.Columns.Add("Disciplina_3Feira", GetType(String))
            _DT.Columns.Add("Sala_3Feira", GetType(String))
            _DT.Columns.Add("Disciplina_4Feira", GetType(String))
            _DT.Columns.Add("Sala_4Feira", GetType(String))
            _DT.Columns.Add("Disciplina_5Feira", GetType(String))
            _DT.Columns.Add("Sala_5Feira", GetType(String))
            _DT.Columns.Add("Disciplina_6Feira", GetType(String))
            _DT.Columns.Add("Sala_6Feira", GetType(String))
            _DT.Columns.Add("Disciplina_Sabado", GetType(String))
            _DT.Columns.Add("Sala_Sabado", GetType(String))
            _DT.AcceptChanges()

            ' Turmas is used twice: here to drive the per-class loading, and later to turn an
            ' IDTurma from the offerings table into the class year and name shown in each cell.
            Dim Turmas As List(Of DTOTurmas) = professorService.DaListaTurmasProfessor(IDDocente, AnoCurricular123)

            Dim Horas As New List(Of DTOHorarioSemanal)
            Dim _DTDisps As New DataTable
            Dim idx As Integer = 0
            For Each _Turma In Turmas
                ' Horas holds the schedule rows of every class together, so the same Tempo can
                ' occur once per class. The later grouping by Tempo merges them into a single grid
                ' row.
                Horas.AddRange(horariosserv.DaListaHorario(AnoLetivo, _Turma.PK_Turma, datasDaSemana, InicioAnoLect, FimAnoLect, SumariosPorHoraInicioFim))
                Dim _DS As DataSet = professorService.DaListaDisciplinasProfessorActivo(IDDocente, _Turma.PK_Turma)
                ' The first class's table is adopted as-is and gives _DTDisps its schema, and rows
                ' from later classes are imported into it. With no classes _DTDisps stays an empty
                ' table, but Horas is then empty too, so no Select ever runs against it.
                If idx = 0 Then
                    _DTDisps = _DS.Tables(0)
                Else
                    For Each _row As DataRow In _DS.Tables(0).Rows
                        _DTDisps.ImportRow(_row)
                    Next
                End If
                idx += 1
            Next

            ' Distinct plus Sort makes each period appear once, in ascending order. For example,
            ' Tempo values 3, 1, 3, 2 gathered across classes become rows for 1, 2, 3.
            Dim Tempos As List(Of Integer) = Horas.Select(Function(x) x.Tempo).Distinct().ToList()
            Tempos.Sort()

            For i As Integer = 0 To Tempos.Count - 1
                Dim _Tempo As Integer = Tempos(i)

                ' Index 0 is used as the start time and index 1 as the end time of the period.
                ' Both are joined into the first column when the row is added.
                Dim Horas_de_Intervalo As List(Of String) = anoLectivoService.DaHoraInicioFimTempoLectivo(IDEscola, AnoLetivo, _Tempo, 0)

                ' A period whose start is "00:00" or blank gets no row at all, so the grid can
                ' have gaps between period numbers.
                If Horas_de_Intervalo(0) = "00:00" OrElse Trim(Horas_de_Intervalo(0)) = "" Then
                    Continue For
                End If

                ' For each weekday, the day entries of every class scheduled in this period are
                ' collected, and Distinct drops repeated entries. Each day list is filtered and
                ' joined the same way below.
                Dim Horas_2Feira As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Segunda).Distinct().ToList()
                Dim Horas_3Feira As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Terca).Distinct().ToList()
                Dim Horas_4Feira As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Quarta).Distinct().ToList()
                Dim Horas_5Feira As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Quinta).Distinct().ToList()
                Dim Horas_6Feira As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Sexta).Distinct().ToList()
                Dim Horas_Sabado As List(Of DTOHorarioDatas) = Horas.Where(Function(y) y.Tempo = _Tempo).Select(Function(y) y.Sabado).Distinct().ToList()

                Dim Disciplinas_2Feira As String = ""
                Dim Salas_2Feira As String = ""

                For Each _Horas_Det As DTOHorarioDatas In Horas_2Feira
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        ' An entry with a shift above zero must match both offering and shift in
                        ' the teacher's offerings. For example, offering 12 with shift 3 is kept
                        ' only if a row has IDOfertaCurricular 12 and IDOfertaTurno 3. An entry
                        ' with no shift needs only the offering to match. Entries that fail are
                        ' left out of the cell.
                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        ' The class is resolved from the first offerings row with this offering,
                        ' whatever its shift. That row's IDTurma then selects the class whose year
                        ' and name are appended after the subject code.
                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(x) x.PK_Turma = _IDTurma)

                        ' The first kept entry sets the cell, and each later one is appended after
                        ' a CRLF in both columns. For example, "MAT - 7A" in room "S1" plus "FQ -
                        ' 7B" in room "LAB" gives two-line cells whose nth subject line pairs with
                        ' the nth room line.
                        If Trim(Disciplinas_2Feira) = "" Then
                            Disciplinas_2Feira = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_2Feira = det.AbreviaturaSala
                        Else
                            Disciplinas_2Feira += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_2Feira += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next

                ' The Tuesday cells repeat Monday's filtering and joining on the Terca entries.
                Dim Disciplinas_3Feira As String = ""
                Dim Salas_3Feira As String = ""
                For Each _Horas_Det As DTOHorarioDatas In Horas_3Feira
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(x) x.PK_Turma = _IDTurma)

                        If Trim(Disciplinas_3Feira) = "" Then
                            Disciplinas_3Feira = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_3Feira = det.AbreviaturaSala
                        Else
                            Disciplinas_3Feira += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_3Feira += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next

                ' The Wednesday cells use the same logic on the Quarta entries.
                Dim Disciplinas_4Feira As String = ""
                Dim Salas_4Feira As String = ""
                For Each _Horas_Det As DTOHorarioDatas In Horas_4Feira
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(x) x.PK_Turma = _IDTurma)

                        If Trim(Disciplinas_4Feira) = "" Then
                            Disciplinas_4Feira = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_4Feira = det.AbreviaturaSala
                        Else
                            Disciplinas_4Feira += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_4Feira += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next

                ' The Thursday cells use the same logic on the Quinta entries.
                Dim Disciplinas_5Feira As String = ""
                Dim Salas_5Feira As String = ""
                For Each _Horas_Det As DTOHorarioDatas In Horas_5Feira
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(x) x.PK_Turma = _IDTurma)

                        If Trim(Disciplinas_5Feira) = "" Then
                            Disciplinas_5Feira = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_5Feira = det.AbreviaturaSala
                        Else
                            Disciplinas_5Feira += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_5Feira += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next

                ' The Friday cells use the same logic on the Sexta entries.
                Dim Disciplinas_6Feira As String = ""
                Dim Salas_6Feira As String = ""
                For Each _Horas_Det As DTOHorarioDatas In Horas_6Feira
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(x) x.PK_Turma = _IDTurma)

                        If Trim(Disciplinas_6Feira) = "" Then
                            Disciplinas_6Feira = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_6Feira = det.AbreviaturaSala
                        Else
                            Disciplinas_6Feira += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_6Feira += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next
                ' The Saturday cells use the same logic on the Sabado entries. Days with no kept
                ' entries stay empty strings rather than DBNull.
                Dim Disciplinas_Sabado As String = ""
                Dim Salas_Sabado As String = ""
                For Each _Horas_Det As DTOHorarioDatas In Horas_Sabado
                    For Each det As DTOHorarioDatasDetalhes In _Horas_Det.DetalhesHorario

                        If det.Fk_OfertaTurno > 0 Then
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular & " AND IDOfertaTurno = " & det.Fk_OfertaTurno).Length = 0 Then
                                Continue For
                            End If
                        Else
                            If _DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular).Length = 0 Then
                                Continue For
                            End If
                        End If

                        Dim _IDTurma As Integer = CInt(_DTDisps.Select("IDOfertaCurricular = " & det.FK_OfertaCurricular)(0)("IDTurma"))
                        Dim _Turma As DTOTurmas = Turmas.Find(Function(y) y.PK_Turma = _IDTurma)

                        If Trim(Disciplinas_Sabado) = "" Then
                            Disciplinas_Sabado = det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_Sabado = det.AbreviaturaSala
                        Else
                            Disciplinas_Sabado += vbCrLf & det.SiglaDisciplina & " - " & _Turma.Ano_Turma & _Turma.Nome_Turma
                            Salas_Sabado += vbCrLf & det.AbreviaturaSala
                        End If
                    Next
                Next

                ' The first value is a two-line label, for example "08:15", CRLF, "09:05". The
                ' remaining twelve values follow the Disciplina/Sala pairs in the same order as
                ' the column definitions.
                _DT.Rows.Add({Horas_de_Intervalo(0) & vbCrLf & Horas_de_Intervalo(1), Disciplinas_2Feira, Salas_2Feira, Disciplinas_3Feira, Salas_3Feira, Disciplinas_4Feira, Salas_4Feira, Disciplinas_5Feira, Salas_5Feira, Disciplinas_6Feira, Salas_6Feira, Disciplinas_Sabado, Salas_Sabado})

                ' Accepting changes after each row leaves every row in the Unchanged state, so the
                ' caller gets a table with no pending edits.
                _DT.AcceptChanges()
            Next

            ' When the teacher has no classes, or no period has a usable start time, the result is
            ' a table with the columns but no rows.
            Return _DT

        End Function

#End Region



    End Class

End Namespace
