' Exercises the timetable, summary, not-taught module, agenda and absence services, each test
' inside its own Using block on BasesDeDados.Actualizadas() where it builds all the rows it needs.
' The helpers build data in a fixed order: a school year and its slot grid, teachers tied to the
' class's shift for a period, timetable cells with their teacher links, and summaries written
' through ProfessorService. Tests on TurmaDeQuatro build from these helpers, while tests on
' TurmaDeCurso mostly use the fixture's own lists of teachers, shifts, subjects and distributions.
' Results are checked through the services' own read methods or by reloading a row from its key.
Imports BriteRix.DAL
Imports BriteRix.DALDTOs

' Timetables and lesson summaries, the jobs that HorariosTests and ProfessorTests leave out:
' days and grids, teachers set on cells, modules not taught, numbering, joint lessons, shifts.
Public Class HorariosSumariosTests

    ''' <summary>
    ''' A Monday used as the base date, so whole-day offsets give known weekdays: AddDays(2) is a
    ''' Wednesday and AddDays(7) the next Monday.
    ''' </summary>
    Private Shared ReadOnly Segunda As New Date(2026, 10, 5)

    ''' <summary>
    ''' Saves one timetable cell for the fixture's class, curricular offer and shift on a given day
    ''' and slot, links the given teachers to it, and returns the cell's key for later reloads and
    ''' lookups.
    ''' </summary>
    Private Shared Function Celula(t As TurmaDeQuatro, dia As Date, tempo As Integer, inicio As String, termo As String, ParamArray professores As Integer()) As Integer
        Dim c As New HorarioData() With {.Data = dia, .TempoLectivo = tempo, .Fk_Turma = t.Turma.Pk_Turma, .Fk_OfertaCurricular = t.OfertaCurricular.Pk_OfertaCurricular,
                                         .Fk_OfertaTurno = t.OfertaTurno.Pk_OfertaTurno, .HoraInicio = inicio, .HoraTermo = termo}
        ' The cell is saved before its teacher links because each link takes the new
        ' Pk_HorarioDatas; with no teacher ids the cell stays with no teacher.
        c.Save("teste")
        For Each p In professores
            Call New HorarioProfessore() With {.Fk_HorarioDatas = c.Pk_HorarioDatas, .Fk_Professor = p}.Save("teste")
        Next
        Return c.Pk_HorarioDatas
    End Function

    ' A teacher of the class's shift from 1 September 2026 to 30 June 2027.
    Private Shared Function Professor(t As TurmaDeQuatro, nome As String) As Integer
        Dim p As New DAL.Professor() With {.Nome = nome, .Fk_Escola = 1}
        ' The teacher is saved first so that Pk_Professor holds the new key before the shift link
        ' below uses it.
        p.Save("teste")
        ' The link is saved active; the teacher's day and the slots he may summarise are tested
        ' against this period, and a cell dated before it is ignored.
        Call New ProfessorTurno() With {.Fk_OfertaTurno = t.OfertaTurno.Pk_OfertaTurno, .Fk_Professor = p.Pk_Professor, .Activo = True, .Inicio = New Date(2026, 9, 1), .Fim = New Date(2027, 6, 30)}.Save("teste")
        Return p.Pk_Professor
    End Function

    ' The class's grid for the school year: slot 1 08:30-09:20, slot 2 09:20-10:10.
    Private Shared Function Grelha(t As TurmaDeQuatro) As List(Of AnoLectivoTempoLectivoTurma)
        Dim ano As New AnoLectivo With {.Ano = TurmaDeQuatro.AnoLetivo, .Fk_Escola = 1}
        ' The school year is saved before the slots because each slot points to it through
        ' Fk_AnoLectivo.
        ano.Save("teste")
        Dim tempos As New List(Of AnoLectivoTempoLectivoTurma)
        For i = 1 To 2
            ' Slot i takes entry i - 1 of each inline array: i = 2 gives 09:20 to 10:10, so the
            ' second slot starts where the first ends.
            tempos.Add(New AnoLectivoTempoLectivoTurma With {.Fk_AnoLectivo = ano.Pk_AnoLectivo, .Fk_TurmaSeAplicavel = t.Turma.Pk_Turma, .Tempo = i, .HoraInicio = {"08:30", "09:20"}(i - 1), .HoraTermo = {"09:20", "10:10"}(i - 1)})
            tempos.Last().Save("teste")
        Next
        ' The list is in slot order, so callers use index 0 for slot 1 and index 1 for slot 2.
        Return tempos
    End Function

    ''' <summary>
    ''' Writes a summary through GavaSumarioProfessor for the course fixture's first teacher, shift,
    ''' subject and module distribution, in its time slot from 08:30 to 09:20, and returns the
    ''' integer the service gives back, which the tests use as the summary's key.
    ''' </summary>
    Private Shared Function Sumario(c As TurmaDeCurso, dia As Date, texto As String) As Integer
        Return New ProfessorService().GavaSumarioProfessor(0, c.Professores(0).Pk_Professor, dia, c.Tempo.Pk_AnoLectivoTempoLectivo, c.Turma.Pk_Turma,
            c.Turnos(0).Pk_OfertaTurno, c.Disciplinas(0).Pk_Disciplina, c.Distribuicoes(0).Pk_DistribuicaoModulo, 9, texto, "08:30", "09:20", "", 0, 1, "P", "127.0.0.1", False, 0, False)
    End Function

    <Fact>
    Public Sub ADayWithALessonWithoutARoomIsReadAndItsSlotIsTaken()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Grelha(t)
            ' The cell has no teacher and no room, and DaHorarioDia still returns it, with an
            ' empty Sala.
            Celula(t, Segunda, 1, "08:30", "09:20")
            Assert.Equal({""}, HorariosService.DaHorarioDia(t.Turma.Pk_Turma, Segunda, TurmaDeQuatro.AnoLetivo, False).Select(Function(h) h.Sala))
            ' 09:00 to 09:50 overlaps the 08:30 to 09:20 lesson by twenty minutes, so the class is
            ' reported as busy.
            Assert.False(HorariosService.CheckDisponibilidadeTurma(t.Turma.Pk_Turma, Segunda, "09:00", "09:50"))
            ' A request that covers the whole lesson is not free either.
            Assert.False(HorariosService.CheckDisponibilidadeTurma(t.Turma.Pk_Turma, Segunda, "08:00", "10:00"))
            ' Touching edges and another day are free.
            Assert.True(HorariosService.CheckDisponibilidadeTurma(t.Turma.Pk_Turma, Segunda, "09:20", "10:10"))
            ' The Tuesday after has no cell, so the same slot is free there.
            Assert.True(HorariosService.CheckDisponibilidadeTurma(t.Turma.Pk_Turma, Segunda.AddDays(1), "08:30", "09:20"))
            ' A day past the 12th is read as a day under any culture.
            Celula(t, Segunda.AddDays(14), 1, "08:30", "09:20")
            ' Segunda plus 14 days is day 19 of its month, a number that cannot be read as a
            ' month, so a misread date would not match the cell.
            Assert.False(HorariosService.CheckDisponibilidadeTurma(t.Turma.Pk_Turma, Segunda.AddDays(14), "09:00", "09:50"))
        End Using
    End Sub

    <Fact>
    Public Sub TheWeekGridShowsEachCellAndTheTeachersSetOnSeveralCellsAtOnce()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Grelha(t)
            ' Two teachers of the class's shift; only the first is placed on a cell before the
            ' update below.
            Dim ana = Professor(t, "Ana"), rui = Professor(t, "Rui")
            ' Cell a is Monday slot 1 with the first teacher; cell b is Wednesday slot 2 with no
            ' teacher.
            Dim a = Celula(t, Segunda, 1, "08:30", "09:20", ana)
            Dim b = Celula(t, Segunda.AddDays(2), 2, "09:20", "10:10")
            Dim servico As New HorariosService()
            ' DaListaHorario gets the six days from Monday to Saturday and the period bounds, and
            ' returns one row per slot with one property per weekday holding that day's cell
            ' details.
            Dim semana = servico.DaListaHorario(TurmaDeQuatro.AnoLetivo, t.Turma.Pk_Turma, Enumerable.Range(0, 6).Select(Function(i) Segunda.AddDays(i)).ToList(), New Date(2026, 9, 14), New Date(2027, 6, 30), False)
            Dim primeiro = semana.Single(Function(x) x.Tempo = 1)
            Assert.Equal({ana}, primeiro.Segunda.DetalhesHorario.Single().FKProfessores)
            Assert.Equal("PSI", primeiro.Segunda.DetalhesHorario.Single().SiglaDisciplina)
            ' Tuesday has no cell in slot 1, so its detail list is an empty list rather than
            ' Nothing.
            Assert.Empty(primeiro.Terca.DetalhesHorario)
            Assert.Equal(b, semana.Single(Function(x) x.Tempo = 2).Quarta.DetalhesHorario.Single().PK_HorarioDatas)

            ' Each cell ends with the teachers given for it: Ana leaves the first and joins the second.
            servico.GravaActualizacoesHorarioProfessores(New Dictionary(Of Integer, List(Of Integer)) From {{a, New List(Of Integer) From {rui}}, {b, New List(Of Integer) From {ana, rui}}}, "teste")
            ' The lookup returns a dictionary keyed by cell id; the second cell's teachers are
            ' sorted before comparing because their order is not part of the result.
            Dim professores = servico.GetFKsProfessoresDasCelulasHorario({a, b})
            Assert.Equal({rui}, professores(a))
            Assert.Equal({ana, rui}, professores(b).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub ATeachersDayAndTheSlotsHeMaySummariseComeFromHisCellsInHisPeriod()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim tempos = Grelha(t)
            Dim ana = Professor(t, "Ana")
            ' A slot 2 cell inside the teacher's shift period.
            Celula(t, Segunda, 2, "09:20", "10:10", ana)
            Celula(t, New Date(2026, 8, 31), 2, "09:20", "10:10", ana) ' before her period
            ' Only the in-period cell is listed for Monday, by its start time.
            Assert.Equal({"09:20"}, HorariosService.DaHorarioProfessorDia(ana, Segunda, TurmaDeQuatro.AnoLetivo, False).Select(Function(h) h.HoraInicio))
            ' The earlier day gives nothing although a cell with this teacher exists on it, since
            ' that day lies before the teacher's period.
            Assert.Empty(HorariosService.DaHorarioProfessorDia(ana, New Date(2026, 8, 31), TurmaDeQuatro.AnoLetivo, False))

            Dim web As New ProfessorWebServise()
            ' tempos(1) is slot 2, where the teacher has a cell that day, so a summary is allowed;
            ' slot 1 has no cell for the teacher and is refused.
            Assert.True(web.VerificaProfessorPodeFazerSumarioPeloHorario(Segunda, tempos(1).Pk_AnoLectivoTempoLectivo, ana, t.OfertaTurno.Pk_OfertaTurno, t.Turma.Pk_Turma, t.Disciplina.Pk_Disciplina))
            Assert.False(web.VerificaProfessorPodeFazerSumarioPeloHorario(Segunda, tempos(0).Pk_AnoLectivoTempoLectivo, ana, t.OfertaTurno.Pk_OfertaTurno, t.Turma.Pk_Turma, t.Disciplina.Pk_Disciplina))
            ' The free slots come back as slot numbers, here only slot 2.
            Assert.Equal({2}, web.DaListaTemposLivresSumarioPeloHorario(Segunda, ana, t.OfertaTurno.Pk_OfertaTurno, t.Turma.Pk_Turma, t.Disciplina.Pk_Disciplina))
        End Using
    End Sub

    <Fact>
    Public Sub AnActivityEndedDeletesTheTeachersOwnCellsAndASuspensionOnlyUnlinksHim()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim ana = Professor(t, "Ana"), rui = Professor(t, "Rui")
            ' One cell has only the first teacher; the other is shared with the second teacher.
            Dim so = Celula(t, Segunda, 1, "08:30", "09:20", ana)
            Dim junta = Celula(t, Segunda, 2, "09:20", "10:10", ana, rui)
            Dim servico As New HorariosService()
            ' The first teacher's activity is ended over a single day, Monday to Monday.
            servico.Del_ProfActivity(ana, t.Disciplina.Pk_Disciplina, t.OfertaTurno.Pk_OfertaTurno, t.Turma.Pk_Turma, Segunda, Segunda, "teste", "127.0.0.1")
            ' The cell that had only this teacher is not read back as gone: its Fk_Turma now holds
            ' the class key negated.
            Assert.Equal(-t.Turma.Pk_Turma, New HorarioData(so).Fk_Turma)
            ' The shared cell keeps only the second teacher's link.
            Assert.Equal({rui}, servico.GetFKsProfessoresDaCelulaHorario(junta))

            servico.Suspend_ProfActivity(rui, t.Disciplina.Pk_Disciplina, t.OfertaTurno.Pk_OfertaTurno, t.Turma.Pk_Turma, Segunda, Segunda, "teste", "127.0.0.1")
            ' The suspension leaves the shared cell's class key as it was and only removes the
            ' teacher link, even though the cell is then left with no teacher.
            Assert.Equal(t.Turma.Pk_Turma, New HorarioData(junta).Fk_Turma)
            Assert.Empty(servico.GetFKsProfessoresDaCelulaHorario(junta))
        End Using
    End Sub

    <Fact>
    Public Sub RepeatedLessonsAreDeletedByWeekdayAndByAlternateWeeks()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            ' Three Monday cells in slot 1, one week apart.
            Dim segundas = Enumerable.Range(0, 3).Select(Function(i) Celula(t, Segunda.AddDays(7 * i), 1, "08:30", "09:20")).ToList()
            ' A Tuesday cell in the second week; it stays through both deletions below.
            Dim terca = Celula(t, Segunda.AddDays(8), 1, "08:30", "09:20")
            Dim servico As New HorariosService()
            ' From Sunday 4 October: that week goes, the next stays, the third goes.
            servico.ApagaRegistosNoIntervaloSemanasAlternadas(Segunda.AddDays(-1), Segunda.AddDays(20), t.Turma.Pk_Turma, "127.0.0.1", "teste")
            ' A reloaded HorarioData with IsNew True is read as a cell that no longer exists, so
            ' weeks one and three lost their Monday cell and week two kept it.
            Assert.Equal({True, False, True}, segundas.Select(Function(x) New HorarioData(x).IsNew))
            ' Only the remaining Monday cell is passed, over thirty days from Monday; the Tuesday
            ' cell is not in the list and survives.
            servico.DeleteEventoEntreDatas({segundas(1)}.ToList(), Segunda, Segunda.AddDays(30), "teste", "127.0.0.1")
            Assert.True(New HorarioData(segundas(1)).IsNew)
            Assert.False(New HorarioData(terca).IsNew)
        End Using
    End Sub

    <Fact>
    Public Sub ModulesMarkedNotTaughtAreBlockedForTheirTeacherOnly()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim servico As New ModuloNaoLecionadoService()
            ' The configuration is keyed by the first teacher's ProfessorTurno row, not by the
            ' teacher.
            Dim pt = c.ProfessoresTurno(0).Pk_ProfessorTurno
            ' The modules to configure come back in order, M1 then M2.
            Dim lista = servico.GetListaModulosParaConfigurar(pt)
            Assert.Equal({"M1", "M2"}, lista.Select(Function(m) m.Codigo))
            ' The second module is marked not taught and the whole list is saved.
            lista(1).NaoLecionado = True
            servico.SaveConfiguracao(pt, lista, "teste")

            Dim modulos = c.Modulos.Select(Function(m) m.Pk_ModuloCurricular).ToList()
            Dim prof = c.Professores(0).Pk_Professor
            ' For the first teacher only the second module is blocked; the same query for the
            ' second teacher is empty, so the mark does not carry over to another teacher.
            Assert.Equal({modulos(1)}, servico.GetListaModulosBloqueados(c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, 1, prof, 0))
            Assert.Empty(servico.GetListaModulosBloqueados(c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, 1, c.Professores(1).Pk_Professor, 0))
            ' The single-teacher overload returns a lookup by module, and the second module maps
            ' to True.
            Assert.True(servico.VerificaModuloNaoLecionadoProfessor(modulos, prof, c.Turma.Pk_Turma, 0)(modulos(1)))
            ' The list overload returns, for each blocked module, the teachers it is blocked for:
            ' only the second module, with only the first teacher.
            Dim porModulo = servico.VerificaModuloNaoLecionadoProfessor(modulos, c.Professores.Select(Function(p) p.Pk_Professor).ToList(), c.Turma.Pk_Turma, 0)
            Assert.Equal({modulos(1)}, porModulo.Keys)
            Assert.Equal({prof}, porModulo(modulos(1)))
            ' Earlier calls passed shift 0; once the shift is numbered 1, asking with shift 1
            ' still finds the block and asking with shift 2 finds none.
            c.Turnos(0).Numero = 1
            c.Turnos(0).Save("teste")
            Assert.Equal({modulos(1)}, servico.GetListaModulosBloqueados(c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, 1, prof, 1))
            Assert.Empty(servico.GetListaModulosBloqueados(c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, 1, prof, 2))
        End Using
    End Sub

    <Fact>
    Public Sub SummariesAreNumberedByDayRenumberedOnDeleteAndBlockTheirCell()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' Summaries on Monday, Tuesday and Wednesday, saved in that order; ids keeps their
            ' keys.
            Dim ids = {Sumario(c, Segunda, "um"), Sumario(c, Segunda.AddDays(1), "dois"), Sumario(c, Segunda.AddDays(2), "três")}
            Dim ps As New ProfessorService()
            Dim web As New ProfessorWebServise()
            ' With three summaries saved, the numbering reported for Tuesday is 3.
            Assert.Equal(3, ps.GetNumeracaoSumario(c.Disciplinas(0).Pk_Disciplina, c.Turnos(0).Pk_OfertaTurno, c.Turma.Pk_Turma, Segunda.AddDays(1)))
            Dim turnos As New List(Of Integer) From {c.Turnos(0).Pk_OfertaTurno}
            ' Over the fortnight around Monday the earlier summaries come back newest first, hence
            ' the comparison with ids reversed.
            Dim anteriores = ps.DaSumariosAnteriores(Segunda.AddDays(-7), Segunda.AddDays(7), c.Professores(0).Pk_Professor, turnos, c.Disciplinas(0).Pk_Disciplina, c.Turma.Pk_Turma, True, True)
            Assert.Equal(ids.Reverse(), anteriores.Select(Function(a) a.Pk_ProfessorSumario))
            ' The newest entry's Datas text carries the module code of the fixture's distribution,
            ' M1.
            Assert.Contains("Módulo : M1", anteriores(0).Datas)

            ' Deleting the Monday summary renumbers the two left, Tuesday's to 1 and Wednesday's
            ' to 2.
            web.ApagaSumarioWeb(ids(0), Segunda.AddDays(-7), Segunda.AddDays(7), 1, "P", "127.0.0.1")
            Assert.Equal({1, 2}, {New ProfessorSumario(ids(1)).NumeroSumario, New ProfessorSumario(ids(2)).NumeroSumario})
            ' The last summary's text is Wednesday's, the newest one left.
            Assert.Equal("três", web.RecuperaTextoUltimoSumario(c.Professores(0).Pk_Professor, c.Turnos(0).Pk_OfertaTurno, c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, c.Distribuicoes(0).Pk_DistribuicaoModulo))
            ' Tuesday's slot already has a summary, so a new one is refused; Monday's was deleted
            ' and is free again.
            Assert.False(web.VerificaPodeGravarSumario(Segunda.AddDays(1), c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, c.Turnos(0).Pk_OfertaTurno, c.Tempo.Pk_AnoLectivoTempoLectivo, c.Distribuicoes(0).Pk_DistribuicaoModulo))
            Assert.True(web.VerificaPodeGravarSumario(Segunda, c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, c.Turnos(0).Pk_OfertaTurno, c.Tempo.Pk_AnoLectivoTempoLectivo, c.Distribuicoes(0).Pk_DistribuicaoModulo))

            ' A cell whose lesson has a summary may not be deleted.
            Dim celula As New HorarioData() With {.Data = Segunda.AddDays(1), .TempoLectivo = 1, .Fk_Turma = c.Turma.Pk_Turma, .Fk_OfertaCurricular = c.Ofertas(0).Pk_OfertaCurricular, .Fk_OfertaTurno = c.Turnos(0).Pk_OfertaTurno}
            celula.Save("teste")
            Dim servico As New HorariosService()
            ' The cell falls on Tuesday slot 1, where a summary exists, so the returned message
            ' contains the label passed with that cell.
            Assert.Contains("Mat", servico.CheckHorarioJaComSumario(New Dictionary(Of Integer, String) From {{celula.Pk_HorarioDatas, "Mat"}}))
            ' Moving the cell to Monday, whose summary was deleted, makes the check return an
            ' empty string.
            celula.Data = Segunda
            celula.Save("teste")
            Assert.Equal("", servico.CheckHorarioJaComSumario(New Dictionary(Of Integer, String) From {{celula.Pk_HorarioDatas, "Mat"}}))
        End Using
    End Sub

    <Fact>
    Public Sub AJointLessonSummaryIsWrittenForEachSubjectOfTheGroupWithItsOwnModule()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' A module distribution for the second curricular offer, reusing the first module, so
            ' the second subject has its own distribution to receive the joint summary.
            Dim dm As New DistribuicaoModulo() With {.Fk_OfertaCurricular = c.Ofertas(1).Pk_OfertaCurricular, .Fk_ModuloCurricular = c.Modulos(0).Pk_ModuloCurricular, .Ordem = 1, .Numero = 1, .CargaHoraria = 50}
            dm.Save("teste")
            ' The first teacher also takes the second shift, so both subjects appear among the
            ' teacher's joint lessons.
            Call New ProfessorTurno() With {.Fk_OfertaTurno = c.Turnos(1).Pk_OfertaTurno, .Fk_Professor = c.Professores(0).Pk_Professor, .Activo = True, .Inicio = New Date(2026, 9, 15), .Fim = New Date(2027, 6, 30)}.Save("teste")
            Dim web As New ProfessorWebServise()
            Dim grupos = web.DaAulasConjuntasIDProfessor(c.Professores(0).Pk_Professor, TurmaDeCurso.AnoLetivo, False)
            ' Every joint lesson is put in group 1 and saved; reading them again shows group 1 on
            ' both.
            grupos.ForEach(Sub(g) g.Grupo = 1)
            web.GravaGrupoAulasConjuntas(grupos, "teste")
            grupos = web.DaAulasConjuntasIDProfessor(c.Professores(0).Pk_Professor, TurmaDeCurso.AnoLetivo, False)
            Assert.Equal({1, 1}, grupos.Select(Function(g) g.Grupo))

            ' The joint summary is written once, for the first subject and distribution.
            Dim id = web.GavaSumarioProfessorAulasConjuntas(0, TurmaDeCurso.AnoLetivo, Segunda.AddDays(-30), Segunda, grupos(0).PK_GrupoAulasConjuntas, c.Professores(0).Pk_Professor, Segunda, c.Tempo.Pk_AnoLectivoTempoLectivo,
                c.Disciplinas(0).Pk_Disciplina, c.Distribuicoes(0).Pk_DistribuicaoModulo, 1, "Conjunta", "08:30", "09:20", 0, 1, "P", "127.0.0.1", False, 0, False)
            ' The rows are sorted by distribution so the comparison does not depend on the order
            ' they were written in.
            Dim sumarios = New ProfessorSumarioCollection().Load().OrderBy(Function(s) s.Fk_DistribuicaoModulo).ToList()
            ' One row per subject of the group, each with its own distribution.
            Assert.Equal({c.Distribuicoes(0).Pk_DistribuicaoModulo, dm.Pk_DistribuicaoModulo}, sumarios.Select(Function(s) s.Fk_DistribuicaoModulo))
            Assert.Equal({c.Disciplinas(0).Pk_Disciplina, c.Disciplinas(1).Pk_Disciplina}, sumarios.Select(Function(s) s.Fk_Disciplina))
            ' The id returned by the joint write leads to the keys of all rows written, compared
            ' as sorted lists.
            Assert.Equal(sumarios.Select(Function(s) s.Pk_ProfessorSumario).OrderBy(Function(x) x), web.DaListaIDsSumarioAulasConjuntas(id).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub ASummaryOfALessonGivenToTwoShiftsAtOnceIsWrittenForTheOtherShift()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' A second shift, numbered 2, of the first curricular offer, also given to the first
            ' teacher.
            Dim outro As New OfertaTurno() With {.Fk_OfertaCurricular = c.Ofertas(0).Pk_OfertaCurricular, .Numero = 2}
            outro.Save("teste")
            Call New ProfessorTurno() With {.Fk_OfertaTurno = outro.Pk_OfertaTurno, .Fk_Professor = c.Professores(0).Pk_Professor, .Activo = True, .Inicio = New Date(2026, 9, 15), .Fim = New Date(2027, 6, 30)}.Save("teste")
            ' Both shifts get a cell on Monday slot 1, so the lesson is given to them at once.
            For Each turno In {c.Turnos(0).Pk_OfertaTurno, outro.Pk_OfertaTurno}
                Call New HorarioData() With {.Data = Segunda, .TempoLectivo = 1, .Fk_Turma = c.Turma.Pk_Turma, .Fk_OfertaCurricular = c.Ofertas(0).Pk_OfertaCurricular, .Fk_OfertaTurno = turno}.Save("teste")
            Next
            ' The summary is asked for the fixture's first shift, with the other shift's cell in
            ' the same slot.
            Call New ProfessorWebServise().CheckGravacaoSumarioProfessorVariosTurnos(c.Professores(0).Pk_Professor, Segunda, c.Tempo.Pk_AnoLectivoTempoLectivo, c.Turma.Pk_Turma, c.Turnos(0).Pk_OfertaTurno, c.Disciplinas(0).Pk_Disciplina,
                c.Distribuicoes(0).Pk_DistribuicaoModulo, 1, "Dois turnos", "08:30", "09:20", "", 0, 1, "P", "127.0.0.1", False)
            ' The only summary row written belongs to the other shift.
            Assert.Equal(outro.Pk_OfertaTurno, New ProfessorSumarioCollection().Load().Single().Fk_OfertaTurno)
        End Using
    End Sub

    <Fact>
    Public Sub AClassDirectorsSummaryIsListedCountedInItsMonthAndOnePerDay()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim prof = c.Professores(0).Pk_Professor
            ' The first teacher becomes the class's director, saved before any director summary is
            ' written.
            c.Turma.Fk_ProfessorDirectorTurma = prof
            c.Turma.Save("teste")
            Dim ps As New ProfessorService()
            ' One director summary under the DT role, at 10:00 on Monday.
            ps.GravaSumarioDTurmaDCurso(New List(Of DTOSumarioDTurmaDCurso) From {New DTOSumarioDTurmaDCurso(0, Segunda.AddHours(10), "Reunião", prof, c.Turma.Pk_Turma, "DT", TurmaDeCurso.AnoLetivo)}, "teste")
            Assert.Equal("Reunião", ps.DaListaSumariosDTurmaDCurso(prof, 0, "DT", TurmaDeCurso.AnoLetivo).Single().Sumario)
            ' Counted by month: one in Monday's month and none in the next.
            Assert.Equal({1, 0}, {ps.DaTotalSumariosDoMesDirectorTurma(2026, 10, c.Turma.Pk_Turma, prof), ps.DaTotalSumariosDoMesDirectorTurma(2026, 11, c.Turma.Pk_Turma, prof)})
            Dim web As New ProfessorWebServise()
            ' A second DT summary on the same day is refused; the next day is allowed.
            Assert.False(web.VerificaPodeGravarSumarioCargo(Segunda, prof, c.Turma.Pk_Turma, "DT"))
            Assert.True(web.VerificaPodeGravarSumarioCargo(Segunda.AddDays(1), prof, c.Turma.Pk_Turma, "DT"))
            ' The director may leave the subject only while he keeps another shift of the class.
            Assert.False(ps.VerificaPodeApagarProfessorDaDisciplina_DTurma(c.Turma.Pk_Turma, prof, c.ProfessoresTurno(0).Pk_ProfessorTurno))
            Assert.True(ps.VerificaPodeApagarProfessorDaDisciplina_DTurma(c.Turma.Pk_Turma, c.Professores(1).Pk_Professor, c.ProfessoresTurno(1).Pk_ProfessorTurno))
        End Using
    End Sub

    <Fact>
    Public Sub ATeachersShiftIsSwitchedOffAndRemoved()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim ps As New ProfessorService()
            ' The teacher list of the first curricular offer is changed in memory and saved as a
            ' whole.
            Dim lista = ps.DaListaProfessoresTurmaDisciplina(c.Ofertas(0).Pk_OfertaCurricular)
            lista.Single(Function(p) p.FK_Professor = c.Professores(0).Pk_Professor).Activo = False
            ps.GravaProfessorTurno(lista, "teste")
            ' With the link inactive, the first teacher has no active subject rows in the class;
            ' the second, still active, has exactly one.
            Assert.Empty(ps.DaListaDisciplinasProfessorActivo(c.Professores(0).Pk_Professor, c.Turma.Pk_Turma).Tables(0).Rows)
            Assert.Single(ps.DaListaDisciplinasProfessorActivo(c.Professores(1).Pk_Professor, c.Turma.Pk_Turma).Tables(0).Rows)
            ' Removing the second teacher's shift link reports success, leaving only the first
            ' teacher listed although that link is inactive.
            Assert.True(ps.ApagaProfessorTurno(c.ProfessoresTurno(1).Pk_ProfessorTurno, c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, "teste", "127.0.0.1"))
            Assert.Equal({c.Professores(0).Pk_Professor}, ps.DaListaProfessoresTurmaDisciplina(c.Ofertas(0).Pk_OfertaCurricular).Select(Function(p) p.FK_Professor))
        End Using
    End Sub

    <Fact>
    Public Sub ATeachersAgendaIsListedPerClassWithOneEntryPerStartTime()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim ps As New ProfessorService()
            Dim t = c.Turma.Pk_Turma
            ' Two bookings by the first teacher: one described Teste, second subject, Monday 10:00
            ' to 11:00, and one described Ficha, first subject, Thursday 08:30 to 09:20.
            ps.GravaMarcacaoAgendaProfessor(New DTOAgendaProfessor(0, "", c.Disciplinas(1).Pk_Disciplina, c.Professores(0).Pk_Professor, "Teste", t, Segunda, "10:00", "11:00", Now), "teste")
            ps.GravaMarcacaoAgendaProfessor(New DTOAgendaProfessor(0, "", c.Disciplinas(0).Pk_Disciplina, c.Professores(0).Pk_Professor, "Ficha", t, Segunda.AddDays(3), "08:30", "09:20", Now), "teste")
            ' The week from Monday lists both, the Monday booking first.
            Dim lista = ps.DaDadosAgendaProfessorDia(Segunda, Segunda.AddDays(7), t, 1, 2026)
            Assert.Equal({"Inglês", "Matemática"}, lista.Select(Function(a) a.Disciplina))
            Assert.Equal("Teste", lista(0).Descricao)
            ' A new booking, id 0, starting at 10:00 on Monday clashes with the existing one;
            ' starting at 11:00, where it ends, it is allowed.
            Assert.False(ps.VerificaPodeGravarAgendaProfessor(0, t, Segunda, "10:00", False))
            Assert.True(ps.VerificaPodeGravarAgendaProfessor(0, t, Segunda, "11:00", False))
            ' The existing booking's own id does not clash with itself at its own start time.
            Assert.True(ps.VerificaPodeGravarAgendaProfessor(lista(0).Pk_ProfessorAgenda, t, Segunda, "10:00", False))
            ' With the last flag True, a start at 11:00 is refused as well.
            Assert.False(ps.VerificaPodeGravarAgendaProfessor(0, t, Segunda, "11:00", True))
            Dim dias = ps.DalistaDiasMesAgendaProfessor(2026, 10, t)
            ' The days of the month that have bookings, as day-month-year text.
            Assert.Equal({"05-10-2026", "08-10-2026"}, dias.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Dia"))))
            ps.ApagaMarcacaoAgendaProfessor(lista(0).Pk_ProfessorAgenda)
            ' After deleting the Monday booking, only the Thursday one is listed.
            Assert.Single(ps.DaDadosAgendaProfessorDia(Segunda, Segunda.AddDays(7), t, 1, 2026))
        End Using
    End Sub

    <Fact>
    Public Sub ASummaryIsEditedByItsAuthorOrATeacherOfItsLessonOnly()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim tempos = Grelha(t)
            Dim ana = Professor(t, "Ana"), rui = Professor(t, "Rui"), eva = Professor(t, "Eva")
            ' The first and second teachers share the Monday slot 1 cell; the third has no cell.
            Celula(t, Segunda, 1, "08:30", "09:20", ana, rui)
            ' The summary is saved directly as the first teacher's, for that cell's day, slot and
            ' times.
            Dim s As New ProfessorSumario() With {.Fk_Professor = ana, .DataSumario = Segunda, .Fk_TempoLectivo = tempos(0).Pk_AnoLectivoTempoLectivo, .Fk_Turma = t.Turma.Pk_Turma, .Fk_OfertaTurno = t.OfertaTurno.Pk_OfertaTurno, .Fk_Disciplina = t.Disciplina.Pk_Disciplina, .HoraInicio = "08:30", .HoraFim = "09:20"}
            s.Save("teste")
            Dim web As New ProfessorWebServise()
            Dim pode = Function(p As Integer, id As Integer) web.VerificaProfessorPodeFazerSumarioDisciplina(p, t.Turma.Pk_Turma, t.Disciplina.Pk_Disciplina, t.OfertaTurno.Pk_OfertaTurno, id)
            ' The second teacher may edit because he teaches that lesson; the third may not edit
            ' it but may start a new one, id 0.
            Assert.Equal({True, True, False, True}, {pode(ana, s.Pk_ProfessorSumario), pode(rui, s.Pk_ProfessorSumario), pode(eva, s.Pk_ProfessorSumario), pode(eva, 0)})
            ' The summary leads back to its cell's rows, one per linked teacher.
            Assert.Equal({ana, rui}, New HorariosService().DaHorarioPeloSumario(s).Select(Function(h) h.FK_Professor).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub TheNextWeekWhoseWorkingDaysAllHaveLessonsIsFound()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            ' This Monday has only one lesson; the next week gets a slot 1 lesson on each of its
            ' five working days.
            Celula(t, Segunda, 1, "08:30", "09:20")
            For i = 0 To 4
                Celula(t, Segunda.AddDays(7 + i), 1, "08:30", "09:20")
            Next
            ' Searching from Wednesday returns the dates of the following week, starting with its
            ' Monday.
            Dim semana = New HorariosService().DaDatasSemanaPosteriorMaisProximaSemFeriadosEComHorarios(Segunda.AddDays(2), New Date(2026, 9, 14), New Date(2027, 6, 30))
            Assert.Equal(Segunda.AddDays(7), semana.First())
        End Using
    End Sub

    <Fact>
    Public Sub TheSige3ExportGivesEachStudentTheLessonsOfHisOwnShift()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Grelha(t)
            Dim turno2 As New OfertaTurno() With {.Fk_OfertaCurricular = t.OfertaCurricular.Pk_OfertaCurricular, .Numero = 2}
            turno2.Save("teste")
            ' The first student's line moves to shift 2, so that student should receive only shift
            ' 2's lessons.
            t.Linhas(0).Fk_OfertaTurno = turno2.Pk_OfertaTurno
            t.Linhas(0).Save("teste")
            ' A teacher row from DALIDENT, linked below to both shifts.
            Dim prof As New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Fk_Escola = 1}
            prof.Save("teste")
            For Each turno In {t.OfertaTurno.Pk_OfertaTurno, turno2.Pk_OfertaTurno}
                Call New ProfessorTurno With {.Fk_OfertaTurno = turno, .Fk_Professor = prof.Pk_Professor, .Activo = True, .Inicio = New Date(2026, 9, 1), .Fim = New Date(2027, 6, 30)}.Save("teste")
            Next
            Celula(t, Segunda, 1, "08:30", "09:20", prof.Pk_Professor)
            ' Celula always uses the fixture's first shift, so the slot 2 cell is moved to shift 2
            ' after it is saved.
            Dim doTurno2 As New HorarioData(Celula(t, Segunda, 2, "09:20", "10:10", prof.Pk_Professor))
            doTurno2.Fk_OfertaTurno = turno2.Pk_OfertaTurno
            doTurno2.Save("teste")
            ' The block receives a url from LicencaTests.ComServidor and sends the export through
            ' the client that t builds from it.
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    Dim ws = t.ServidorSige3(url)
                    ' The export of the class over the school period is expected to return an
                    ' empty string.
                    Assert.Equal("", New ExportacaoHorariosSige().ExportarHorarios_V2({t.Turma.Pk_Turma}.ToList(), TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 14), New Date(2027, 6, 30), Segunda, False, False, "teste", "127.0.0.1", Nothing, ws))
                    Dim horarios = ws.GetAllHorario()
                    Dim deAna = CStr(t.Alunos(0).Pk_IdentAluno)
                    ' The moved student's only entry starts at 09:20, the shift 2 lesson.
                    Assert.Equal({New TimeSpan(9, 20, 0)}, horarios.Where(Function(h) h.Utilizador.ExternalID = deAna).Select(Function(h) h.HoraInicio.TimeOfDay))
                    ' The entries starting in the 08:00 hour belong to every other student,
                    ' compared by id sorted as numbers.
                    Assert.Equal(t.Alunos.Skip(1).Select(Function(a) CStr(a.Pk_IdentAluno)), horarios.Where(Function(h) h.HoraInicio.Hour = 8).Select(Function(h) h.Utilizador.ExternalID).OrderBy(Function(x) CInt(x)))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ClearingOneLessonsAbsenceKeepsTheOtherLessonOfTheDay()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' A second slot, 09:20 to 10:10, for a second summary on the same Monday.
            Dim tempo2 As New AnoLectivoTempoLectivoTurma() With {.Tempo = 2, .HoraInicio = "09:20", .HoraTermo = "10:10"}
            tempo2.Save("teste")
            Dim ps As New ProfessorService()
            Dim s1 = Sumario(c, Segunda, "um")
            Dim s2 = ps.GavaSumarioProfessor(0, c.Professores(0).Pk_Professor, Segunda, tempo2.Pk_AnoLectivoTempoLectivo, c.Turma.Pk_Turma,
                c.Turnos(0).Pk_OfertaTurno, c.Disciplinas(0).Pk_Disciplina, c.Distribuicoes(0).Pk_DistribuicaoModulo, 9, "dois", "09:20", "10:10", "", 0, 1, "P", "127.0.0.1", False, 0, False)
            Dim web As New ProfessorWebServise()
            ' Loads the absence list of a summary, sets the first student's unjustified absence
            ' and saves the whole list back.
            Dim marca = Sub(id As Integer, falta As Integer)
                            Dim alunos = web.DaListaAlunosParaFaltasSumario(id)
                            alunos.Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada = falta
                            web.GravaMarcacaoFaltasAlunos(alunos, id, "teste", "Web", "teste", "127.0.0.1")
                        End Sub
            marca(s1, 1)
            marca(s2, 1)
            Dim faltas As New FaltasService()
            Dim total = Function() faltas.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, c.Turma.Pk_Turma, TipoFaltaEnum.Injustificada, c.Alunos(0).Pk_IdentAluno)
            ' One unjustified absence in each lesson gives a total of 2.
            Assert.Equal(2, total())
            Assert.Equal(1, web.DaListaAlunosParaFaltasSumario(s1).Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada)
            ' Clearing the first lesson's absence brings the total to 1 while the second lesson
            ' keeps its own.
            marca(s1, 0)
            Assert.Equal(1, total())
            Assert.Equal(1, web.DaListaAlunosParaFaltasSumario(s2).Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada)
            Assert.Equal(0, web.DaListaAlunosParaFaltasSumario(s1).Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada)
        End Using
    End Sub

End Class
