' Builds weekly timetable grids for a class (turma) over a date range, with one row per time slot
' and, for each weekday from Monday to Saturday, a discipline cell and a room cell. Both methods
' read the class's schedule entries with DaHorarioTurmaEntreDatas and derive the slot list from
' those entries with ConstroiListaTemposP077_SumariosInicioFim. They then drop entries and slots
' whose start or end fails EHora, and place each remaining entry in the first slot it overlaps.
' GetDataTableP077_SumariosInicioFim fills one caller-supplied table for the whole class and skips
' dates found in FeriadosDictionary. GetDataTableP077a_SumariosInicioFim builds a separate grid
' for each enrolment, keeping only the turnos that enrolment is registered in, plus a legend of
' its disciplines and teachers.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports BriteRix.DAL.UtilService
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions
Imports InovarDal
Imports BriteRix.DALDTOs

Namespace DAL
    Partial Public Class HorariosService

        ''' <summary>
        ''' Appends rows to DT and returns that same table. DT must already have a first column for
        ''' the slot text, plus the columns Disciplina_2Feira to Disciplina_6Feira, Sala_2Feira to
        ''' Sala_6Feira, Disciplina_Sabado and Sala_Sabado, because the cell writes below address
        ''' them by name.
        ''' </summary>
        Public Function GetDataTableP077_SumariosInicioFim(ByVal DT As DataTable, ByVal FKTurma As Integer, ByVal DiaInicio As Date, ByVal DiaFim As Date, ByVal IncluirNomeReduzidoDocente As Boolean) As DataTable
            Dim TurmaObj As New Turma(FKTurma)

            ' Selects the ofertas curriculares of this class that have more than one OfertaTurno
            ' row, that is, disciplines split into several turnos.
            Dim SQLStr As String = "SELECT " & OfertaTurno.Columns.Fk_OfertaCurricular & " "
            SQLStr += "FROM " & Tables.OfertaTurno & " INNER JOIN "
            SQLStr += Tables.OfertaCurricular & " ON " & Tables.OfertaTurno & "." & OfertaTurno.Columns.Fk_OfertaCurricular & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
            SQLStr += "WHERE(" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @FKTurma) "
            SQLStr += "GROUP BY " & OfertaTurno.Columns.Fk_OfertaCurricular & " "
            SQLStr += "HAVING (COUNT(" & OfertaTurno.Columns.Fk_OfertaCurricular & ") > 1)"

            Dim D As DataTable = SQL.Q(BdItem.INOVARMAIS, SQLStr, SQL.Parameter("FKTurma", FKTurma))

            Dim LDisciplinasOpt As New List(Of Integer)
            If D.Rows.Count > 0 Then LDisciplinasOpt = D.ColumnAsList(Of Integer)("Fk_OfertaCurricular").ToList()

            ' Entries between DiaInicio and DiaFim for the academic year of the Turma loaded
            ' above; each entry carries the weekday, calendar date, start and end times,
            ' discipline, room and teacher used below.
            Dim HorariosIniciaiseFins As List(Of HorarioGalmelioAlunos) = DaHorarioTurmaEntreDatas(FKTurma, DiaInicio, DiaFim, TurmaObj.AnoLectivo, True)
            ' Slots are derived before invalid entries are removed; the slot list is filtered
            ' separately, so both lists end up keeping only items whose HoraInicio and HoraTermo
            ' pass EHora.
            Dim LTemposTurnoDoDia As List(Of Tempo) = ConstroiListaTemposP077_SumariosInicioFim(HorariosIniciaiseFins)

            ' An entry is removed when either time fails EHora; HoraTermo is checked only when
            ' HoraInicio passed.
            HorariosIniciaiseFins.RemoveAll(Function(x)
                                                Dim Valido As Boolean = True
                                                If Not EHora(x.HoraInicio) Then Valido = False
                                                If Valido Then
                                                    If Not EHora(x.HoraTermo) Then Valido = False
                                                End If
                                                Return Not Valido
                                            End Function)

            ' Slots must be filtered before any row is added, because a slot's index in
            ' LTemposTurnoDoDia is later used as the row index in DT.
            LTemposTurnoDoDia.RemoveAll(Function(x)
                                            Dim Valido As Boolean = True
                                            If Not EHora(x.HoraInicio) Then Valido = False
                                            If Valido Then
                                                If Not EHora(x.HoraTermo) Then Valido = False
                                            End If
                                            Return Not Valido
                                        End Function)

            ' Stays empty when the flag is off, so cell text then never gets a teacher line.
            Dim DictNomesReduzidosProfessores As New Dictionary(Of Integer, String)
            If IncluirNomeReduzidoDocente Then

                If HorariosIniciaiseFins IsNot Nothing Then
                    Dim LFKProfessores = (From m As HorarioGalmelioAlunos In HorariosIniciaiseFins
                                          Select m.FK_Professor).Distinct().ToList()
                    ' Distinct teacher keys are sent in a single call, which returns a map from
                    ' FK_Professor to short name.
                    DictNomesReduzidosProfessores = New ProfessorWebServise().GetNomeReduzidoProfessores(LFKProfessores)
                End If
            End If

            ' Groups entries by (weekday as integer, slot index); all entries sharing a key are
            ' written into the same cell, one per line.
            Dim DictDisciplinasDataTime = New Dictionary(Of Tuple(Of Integer, Integer), List(Of HorarioGalmelioAlunos))
            For Each tempo In LTemposTurnoDoDia
                ' Only the first column is set, as "HoraInicio - HoraTermo"; the weekday cells
                ' stay empty until filled below, and rows follow slot order.
                DT.Rows.Add("{0} - {1}".FormatWith(tempo.HoraInicio, tempo.HoraTermo))
            Next
            ' Scan all days of the week

            For Each D2 As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
                ' DayOfWeek runs from Sunday = 0 to Saturday = 6; Sunday is skipped, so the grid
                ' covers Monday to Saturday.
                If D2 = DayOfWeek.Sunday Then Continue For
                Dim CurrentDay As DayOfWeek = D2
                ' When FeriadosDictionary is set, entries whose DiaCalend is a key in it are left
                ' out of the grid; when it is Nothing, only the weekday is compared.
                For Each MAtual In HorariosIniciaiseFins.Where(Function(o)
                                                                   If FeriadosDictionary Is Nothing Then
                                                                       Return o.DiaSemana_FLOAT = CurrentDay
                                                                   End If
                                                                   If o.DiaSemana_FLOAT = CurrentDay And Not FeriadosDictionary.ContainsKey(o.DiaCalend) Then Return True
                                                                   Return False
                                                               End Function)

                    ' Picks the first slot the entry overlaps: either its start or its end lies
                    ' within the slot as HoraFicaEntre decides, or it starts before and ends after
                    ' the slot. An entry spanning two slots is therefore placed only in the one
                    ' that comes first in LTemposTurnoDoDia.
                    Dim I As Integer = LTemposTurnoDoDia.FindIndex(Function(T) HoraFicaEntre(MAtual.HoraInicio, T.HoraInicio, T.HoraTermo) OrElse HoraFicaEntre(MAtual.HoraTermo, T.HoraInicio, T.HoraTermo) OrElse (HoraAntes(MAtual.HoraInicio, T.HoraInicio) AndAlso HoraDepois(MAtual.HoraTermo, T.HoraTermo)))
                    Dim TU As Tuple(Of Integer, Integer) = Tuple.Create(CInt(D2), I)
                    If Not DictDisciplinasDataTime.ContainsKey(TU) Then
                        DictDisciplinasDataTime(TU) = New List(Of HorarioGalmelioAlunos)
                    End If
                    DictDisciplinasDataTime(TU).Add(MAtual)
                Next
            Next

            For Each kvp In DictDisciplinasDataTime
                Dim Sep As String = "*****"
                ' Each entry is packed as "Disciplina ####Sala####FK_Professor", the entries are
                ' joined with "*****", and then split back. After the split, part 0 is the
                ' discipline text with a trailing space, part 1 is the room and part 2 is the
                ' teacher key.
                Dim Lemp As String = String.Join(Sep, kvp.Value.Select(Function(x) x.Disciplina & " " & "####" & x.Sala & "####" & x.FK_Professor))
                Dim Lsep As String() = Split(Lemp, Sep)
                ' The column name is the DayOfWeek value plus one: Monday (1) gives
                ' Disciplina_2Feira and Friday (5) gives Disciplina_6Feira. Saturday (6) would
                ' give 7Feira, so it is renamed to the Sabado columns.
                Dim NomeCelula As String = "Disciplina_" & (kvp.Key.Item1 + 1) & "Feira"
                Dim Sala As String = "Sala_" & (kvp.Key.Item1 + 1) & "Feira"
                If kvp.Key.Item1 = DayOfWeek.Saturday Then
                    NomeCelula = "Disciplina_Sabado"
                    Sala = "Sala_Sabado"
                End If
                Dim LEmps As New List(Of String)
                Dim LSalas As New List(Of String)
                For I As Integer = 0 To Lsep.Length - 1
                    Dim LSep2 As String() = Split(Lsep(I), "####")
                    Dim str = LSep2(0)
                    ' The teacher key is converted from text back to Integer by implicit
                    ' conversion so it can look up the short-name map.
                    Dim FkProfessor As Integer = LSep2(2)
                    If IncluirNomeReduzidoDocente AndAlso DictNomesReduzidosProfessores.ContainsKey(FkProfessor) Then
                        ' The short name goes on its own line under the discipline, so a cell with
                        ' two entries reads discipline, teacher, discipline, teacher.
                        str += vbCrLf & DictNomesReduzidosProfessores(FkProfessor)
                    End If
                    LEmps.Add(str)
                    LSalas.Add(LSep2(1))
                Next

                ' The row index is the slot index from FindIndex. Rooms are joined in the same
                ' entry order as disciplines, although discipline cells may hold an extra teacher
                ' line for each entry.
                DT.Rows(kvp.Key.Item2)(NomeCelula) = String.Join(vbCrLf, LEmps)
                DT.Rows(kvp.Key.Item2)(Sala) = String.Join(vbCrLf, LSalas)
            Next
            ' Commits the added rows and cell edits, so the returned table has no pending changes.
            DT.AcceptChanges()

            Return DT

        End Function

        ''' <summary>
        ''' Returns a pair of tables for each enrolment in LMatriculas. Item1 is the weekly grid
        ''' limited to that student's turnos, and Item2 lists the disciplines appearing in that grid
        ''' with their teachers. Unlike the class-wide method, this grid is not filtered by
        ''' FeriadosDictionary.
        ''' </summary>
        Public Function GetDataTableP077a_SumariosInicioFim(ByVal LMatriculas As List(Of DTOListaAlunosDirectorTurma), ByVal FKTurma As Integer, ByVal DiaInicio As Date, ByVal DiaFim As Date, ByVal IncluirNomeReduzidoDocente As Boolean) As Dictionary(Of Integer, Tuple(Of DataTable, DataTable))
            Dim TurmaObj As New Turma(FKTurma)

            Dim Retorno As New Dictionary(Of Integer, Tuple(Of DataTable, DataTable))

            ' Same query as in the class-wide method: the ofertas curriculares of this class that
            ' have more than one turno.
            Dim SQLStr = "SELECT " & OfertaTurno.Columns.Fk_OfertaCurricular & " "
            SQLStr &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            SQLStr &= Tables.OfertaCurricular & " ON " & Tables.OfertaTurno & "." & OfertaTurno.Columns.Fk_OfertaCurricular & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
            SQLStr &= "WHERE(" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @FKTurma) "
            SQLStr &= "GROUP BY " & OfertaTurno.Columns.Fk_OfertaCurricular & " "
            SQLStr &= "HAVING (COUNT(" & OfertaTurno.Columns.Fk_OfertaCurricular & ") > 1)"

            Dim D As DataTable = SQL.Q(BdItem.INOVARMAIS, SQLStr, SQL.Parameter("FKTurma", FKTurma))

            Dim LDisciplinasOpt As New List(Of Integer)
            If D.Rows.Count > 0 Then LDisciplinasOpt = D.ColumnAsList(Of Integer)("Fk_OfertaCurricular").ToList()

            Dim HorariosIniciaiseFins As List(Of HorarioGalmelioAlunos) = DaHorarioTurmaEntreDatas(FKTurma, DiaInicio, DiaFim, TurmaObj.AnoLectivo, True)
            Dim LTemposTurnoDoDia As List(Of Tempo) = ConstroiListaTemposP077_SumariosInicioFim(HorariosIniciaiseFins)

            HorariosIniciaiseFins.RemoveAll(Function(x)
                                                Dim Valido As Boolean = True
                                                If Not EHora(x.HoraInicio) Then Valido = False
                                                If Valido Then
                                                    If Not EHora(x.HoraTermo) Then Valido = False
                                                End If
                                                Return Not Valido
                                            End Function)

            LTemposTurnoDoDia.RemoveAll(Function(x)
                                            Dim Valido As Boolean = True
                                            If Not EHora(x.HoraInicio) Then Valido = False
                                            If Valido Then
                                                If Not EHora(x.HoraTermo) Then Valido = False
                                            End If
                                            Return Not Valido
                                        End Function)

            Dim DictNomesReduzidosProfessores As New Dictionary(Of Integer, String)
            If IncluirNomeReduzidoDocente Then

                If HorariosIniciaiseFins IsNot Nothing Then
                    Dim LFKProfessores = (From m As HorarioGalmelioAlunos In HorariosIniciaiseFins
                                          Select m.FK_Professor).Distinct().ToList()
                    DictNomesReduzidosProfessores = New ProfessorWebServise().GetNomeReduzidoProfessores(LFKProfessores)
                End If
            End If

            ' Distinct enrolment ids feed the IN list, so one query fetches the turno
            ' registrations of every student.
            Dim LMatricula = (From m As DTOListaAlunosDirectorTurma In LMatriculas Select m.IDMatricula).Distinct().ToList()
            SQLStr = "SELECT " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & ", " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & ", " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " "
            SQLStr &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            SQLStr &= Tables.LinhaMatricula & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQLStr &= Tables.SituacaoMatricula & " ON " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = " & SituacaoMatricula.Pk_SituacaoMatriculaColumn.QualifiedName & " "
            ' Registrations whose SituacaoMatricula abbreviation is 'NF' are excluded, so they
            ' never place entries in a grid. Each result row gives the enrolment, oferta
            ' curricular and turno key that are matched per entry later.
            SQLStr &= "WHERE (" & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " IN " & BuildIN(LMatricula, "") & ") AND (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " <> 'NF') "
            Dim DTOD As DataTable = SQL.Q(BdItem.INOVARMAIS, SQLStr, SQL.EmptyParam)

            ' Class-wide legend with one row per discipline and its active teachers; it is
            ' narrowed per student at the end.
            Dim DT As New DataTable
            DT.Columns.Add("Disciplina", GetType(String))
            DT.Columns.Add("Professor", GetType(String))
            DT.Columns.Add("FK_OfertaCurricular", GetType(Integer))
            DT.AcceptChanges()

            Dim TS As New TurmaService
            Dim Ps As New ProfessorService
            For Each r As DTODisciplinasTurma In TS.DaListaDisciplinasTurma(FKTurma, 0, False)

                Dim NomesProfessores As String = ""
                Dim LEntidadProfessor As New List(Of Integer)
                ' The FCT discipline takes the empty branch, so it gets no legend row and never
                ' appears in any student's discipline list.
                If r.Pk_Disciplina = BriteRix.Disciplina.FCT Then

                Else
                    Dim LProfessores = Ps.DaListaProfessoresTurmaDisciplina(r.Pk_OfertaCurricular)

                    For Each p As DTOProfessoresDaDisciplina In LProfessores
                        If p.Activo Then
                            ' Only active teachers count, and a teacher listed more than once is
                            ' named only once. For example, active A (key 1), B (key 2) and A (key
                            ' 1) give "A; B".
                            If Not LEntidadProfessor.Contains(p.FK_Professor) Then
                                If Trim(NomesProfessores) = "" Then
                                    NomesProfessores = p._NomeReduzido
                                Else
                                    NomesProfessores += "; " & p._NomeReduzido
                                End If
                            End If
                            LEntidadProfessor.Add(p.FK_Professor)
                        End If
                    Next

                    DT.Rows.Add(r.NomeExtenso, NomesProfessores, r.Pk_OfertaCurricular)
                End If
            Next
            DT.AcceptChanges()

            ' Each enrolment gets fresh tables; the grid has the column layout that the class-wide
            ' method expects of its caller's table.
            For Each M As DTOListaAlunosDirectorTurma In LMatriculas
                Dim DTOut As New DataTable
                DTOut.Columns.Add("Horas_Intervalo", GetType(String))
                DTOut.Columns.Add("Disciplina_2Feira", GetType(String))
                DTOut.Columns.Add("Sala_2Feira", GetType(String))
                DTOut.Columns.Add("Disciplina_3Feira", GetType(String))
                DTOut.Columns.Add("Sala_3Feira", GetType(String))
                DTOut.Columns.Add("Disciplina_4Feira", GetType(String))
                DTOut.Columns.Add("Sala_4Feira", GetType(String))
                DTOut.Columns.Add("Disciplina_5Feira", GetType(String))
                DTOut.Columns.Add("Sala_5Feira", GetType(String))
                DTOut.Columns.Add("Disciplina_6Feira", GetType(String))
                DTOut.Columns.Add("Sala_6Feira", GetType(String))
                DTOut.Columns.Add("Disciplina_Sabado", GetType(String))
                DTOut.Columns.Add("Sala_Sabado", GetType(String))
                DTOut.AcceptChanges()

                Dim DictDisciplinasDataTime = New Dictionary(Of Tuple(Of Integer, Integer), List(Of HorarioGalmelioAlunos))
                Dim LOfCurGeral As New List(Of Integer)
                For Each tempo In LTemposTurnoDoDia
                    DTOut.Rows.Add(String.Format("{0} - {1}", tempo.HoraInicio, tempo.HoraTermo))
                Next
                ' Scan all days of the week
                For Each D2 As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
                    If D2 = DayOfWeek.Sunday Then Continue For
                    Dim CurrentDay As DayOfWeek = D2
                    ' There is no holiday check here: every entry on the weekday is considered,
                    ' then kept only if the student is registered in it.
                    For Each MAtual In HorariosIniciaiseFins.Where(Function(o) o.DiaSemana_FLOAT = CurrentDay)
                        ' Keeps the entry only when DTOD has a row for this enrolment with the
                        ' same turno and oferta curricular; entries from turnos of other students
                        ' are skipped.
                        If DTOD.Select("FK_Matricula = " & M.IDMatricula & " AND PK_OfertaTurno = " & MAtual.FK_Turno & " AND FK_OfertaCurricular = " & MAtual.FK_OfertaCurricular & "").Length = 0 Then Continue For
                        ' Records each oferta curricular actually placed in this student's grid,
                        ' without duplicates, for the legend built below.
                        If Not LOfCurGeral.Contains(MAtual.FK_OfertaCurricular) Then
                            LOfCurGeral.Add(MAtual.FK_OfertaCurricular)
                        End If
                        ' Same slot choice as in the class-wide method: the first overlapping
                        ' slot, whose index is also the DTOut row index.
                        Dim I As Integer = LTemposTurnoDoDia.FindIndex(Function(T) HoraFicaEntre(MAtual.HoraInicio, T.HoraInicio, T.HoraTermo) OrElse HoraFicaEntre(MAtual.HoraTermo, T.HoraInicio, T.HoraTermo) OrElse (HoraAntes(MAtual.HoraInicio, T.HoraInicio) AndAlso HoraDepois(MAtual.HoraTermo, T.HoraTermo)))
                        Dim TU As Tuple(Of Integer, Integer) = Tuple.Create(CInt(D2), I)
                        If Not DictDisciplinasDataTime.ContainsKey(TU) Then
                            DictDisciplinasDataTime(TU) = New List(Of HorarioGalmelioAlunos)
                        End If
                        DictDisciplinasDataTime(TU).Add(MAtual)
                    Next
                Next

                ' Cell filling mirrors the class-wide method but writes into DTOut instead of the
                ' caller's table.
                For Each kvp In DictDisciplinasDataTime
                    Dim Sep As String = "*****"
                    Dim Lemp As String = String.Join(Sep, kvp.Value.Select(Function(x) x.Disciplina & " " & "####" & x.Sala & "####" & x.FK_Professor))
                    Dim Lsep As String() = Split(Lemp, Sep)
                    Dim NomeCelula As String = "Disciplina_" & (kvp.Key.Item1 + 1) & "Feira"
                    Dim Sala As String = "Sala_" & (kvp.Key.Item1 + 1) & "Feira"
                    If kvp.Key.Item1 = DayOfWeek.Saturday Then
                        NomeCelula = "Disciplina_Sabado"
                        Sala = "Sala_Sabado"
                    End If
                    Dim LEmps As New List(Of String)
                    Dim LSalas As New List(Of String)
                    For I As Integer = 0 To Lsep.Length - 1
                        Dim LSep2 As String() = Split(Lsep(I), "####")
                        Dim str = LSep2(0)
                        Dim FkProfessor As Integer = LSep2(2)
                        If IncluirNomeReduzidoDocente AndAlso DictNomesReduzidosProfessores.ContainsKey(FkProfessor) Then
                            str += vbCrLf & DictNomesReduzidosProfessores(FkProfessor)
                        End If
                        LEmps.Add(str)
                        LSalas.Add(LSep2(1))
                    Next

                    DTOut.Rows(kvp.Key.Item2)(NomeCelula) = String.Join(vbCrLf, LEmps)
                    DTOut.Rows(kvp.Key.Item2)(Sala) = String.Join(vbCrLf, LSalas)
                Next
                DTOut.AcceptChanges()

                Dim DTDiscip As New DataTable
                DTDiscip.Columns.Add("Disciplina", GetType(String))
                DTDiscip.Columns.Add("Professor", GetType(String))
                DTDiscip.AcceptChanges()

                ' Legend rows are the class-wide rows whose FK_OfertaCurricular was placed in this
                ' grid, with each column read using an empty-string default.
                For Each r2 As DataRow In DT.Select("FK_OfertaCurricular IN " & BuildIN(LOfCurGeral, ""))
                    DTDiscip.Rows.Add(DataRows.Try(Of String)(r2, "Disciplina", ""), DataRows.Try(Of String)(r2, "Professor", ""))
                Next
                DTDiscip.AcceptChanges()

                ' If an enrolment id appears twice in LMatriculas, the first pair is kept and the
                ' later one is built but discarded.
                If Not Retorno.ContainsKey(M.IDMatricula) Then
                    Retorno.Add(M.IDMatricula, Tuple.Create(DTOut, DTDiscip))
                End If
            Next

            Return Retorno
        End Function

    End Class
End Namespace
