Imports BriteRix.DAL
Imports BriteRix.DAL.Logs
Imports BriteRix.DALDTOs

Public Class HorariosTests

    ''' <summary>
    ''' Every timetable cell is saved on Segunda. The queries ask either for the week Segunda to
    ''' Segunda.AddDays(4) or for Segunda alone.
    ''' </summary>
    Private Shared ReadOnly Segunda As New Date(2026, 10, 5)

    ' Two lessons of the class's subject on Monday 5 October 2026, cells 0 and 1: the first given by Ana, the
    ' second by Rui, both teachers of the class's shift for the school year.
    Private Class DuasAulas
        ''' <summary>
        ''' Teacher keys are kept in saving order, so index 0 is Ana and index 1 is Rui. Tests
        ''' compare this list directly with query results, so its order matters.
        ''' </summary>
        Public ReadOnly Professores As New List(Of Integer)
        ''' <summary>
        ''' Cell keys are kept in lesson order: index 0 is the 08:30 cell and index 1 the 09:20
        ''' cell.
        ''' </summary>
        Public ReadOnly Celulas As New List(Of Integer)

        Public Sub New(turma As TurmaDeQuatro)
            For Each nome In {"Ana Sousa Lima", "Rui Costa"}
                Dim p As New DAL.Professor() With {.Nome = nome, .Fk_Escola = 1}
                p.Save("teste")
                ' A ProfessorTurno row spanning September to June ties each teacher to the class's
                ' shift offer before any cell is made.
                Call New ProfessorTurno() With {.Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_Professor = p.Pk_Professor, .Inicio = New Date(2026, 9, 1), .Fim = New Date(2027, 6, 30)}.Save("teste")
                Professores.Add(p.Pk_Professor)
            Next
            For i = 0 To 1
                ' TempoLectivo is i + 1, so the cells are periods 1 and 2. Times are picked from
                ' the arrays by i, giving 08:30–09:20 and 09:20–10:10.
                Dim celula As New HorarioData() With {.Data = Segunda, .TempoLectivo = i + 1, .Fk_Turma = turma.Turma.Pk_Turma, .Fk_OfertaCurricular = turma.OfertaCurricular.Pk_OfertaCurricular,
                                                      .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .HoraInicio = {"08:30", "09:20"}(i), .HoraTermo = {"09:20", "10:10"}(i)}
                celula.Save("teste")
                Celulas.Add(celula.Pk_HorarioDatas)
                ' The cell must be saved first so Pk_HorarioDatas is set. Cell i gets
                ' Professores(i), pairing 08:30 with Ana and 09:20 with Rui.
                Call New HorarioProfessore() With {.Fk_HorarioDatas = celula.Pk_HorarioDatas, .Fk_Professor = Professores(i)}.Save("teste")
            Next
        End Sub
    End Class

    Private Shared Function HorarioDaTurma(turma As TurmaDeQuatro) As List(Of HorariosService.HorarioGalmelioAlunos)
        ' The range runs from Segunda to four days later, so it holds both Monday cells.
        Return HorariosService.DaHorarioTurmaEntreDatas(turma.Turma.Pk_Turma, Segunda, Segunda.AddDays(4), TurmaDeQuatro.AnoLetivo, False)
    End Function

    <Fact>
    Public Sub TheTimetableOfTheClassEachTeacherAndAStudentComesBackBetweenTwoDates()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim aulas As New DuasAulas(turma)

            Dim daTurma = HorarioDaTurma(turma)
            ' The assertions need the class's rows in lesson order, with teacher names and the
            ' subject code PSI on each.
            Assert.Equal({"08:30", "09:20"}, daTurma.Select(Function(h) h.HoraInicio))
            Assert.Equal({"Ana Sousa Lima", "Rui Costa"}, daTurma.Select(Function(h) h.Professor))
            Assert.All(daTurma, Sub(h) Assert.Equal("PSI", h.Sigla))

            ' A one-day range of Segunda to Segunda still includes the Monday, so each teacher
            ' gets exactly their own lesson.
            Assert.Equal({"08:30"}, HorariosService.DaHorarioProfessorEntreDatas(aulas.Professores(0), Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False).Select(Function(h) h.HoraInicio))
            Assert.Equal({"09:20"}, HorariosService.DaHorarioProfessorEntreDatas(aulas.Professores(1), Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False).Select(Function(h) h.HoraInicio))

            Dim doAluno = HorariosService.DaHorarioAlunoEntreDatas(turma.Alunos(0).Pk_IdentAluno, Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False)
            ' The student's rows carry FK_Professor, which must match the teacher keys in lesson
            ' order: Ana's, then Rui's.
            Assert.Equal(aulas.Professores, doAluno.Select(Function(h) h.FK_Professor))
            ' A range that leaves the Monday out gives nothing.
            Assert.Empty(HorariosService.DaHorarioTurmaEntreDatas(turma.Turma.Pk_Turma, Segunda.AddDays(1), Segunda.AddDays(4), TurmaDeQuatro.AnoLetivo, False))
        End Using
    End Sub

    <Fact>
    Public Sub AStudentWhoseEnrolmentLineWasAnnulledHasNoTimetable()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim aulas As New DuasAulas(turma)
            ' Saving the second enrolment line with Fk_SituacaoMatricula 5 must leave that student
            ' with no lessons. The first student still sees both.
            turma.Linhas(1).Fk_SituacaoMatricula = 5
            turma.Linhas(1).Save("teste")
            Assert.Empty(HorariosService.DaHorarioAlunoEntreDatas(turma.Alunos(1).Pk_IdentAluno, Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False))
            Assert.Equal(2, HorariosService.DaHorarioAlunoEntreDatas(turma.Alunos(0).Pk_IdentAluno, Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False).Count())
        End Using
    End Sub

    <Fact>
    Public Sub DeletingADayIsLoggedWithItsLessonsAndReadBack()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim aulas As New DuasAulas(turma)
            ' ApagaRegistoDia removes the class's Monday cells. "teste" and the IP are also what
            ' the log entry below is checked against.
            Call New HorariosService().ApagaRegistoDia(Segunda, turma.Turma.Pk_Turma, "", Nothing, "teste", "127.0.0.1")

            Assert.Empty(HorarioDaTurma(turma))
            ' Single requires exactly one entry under "APAGOU HORÁRIOS DIA". It keeps the class
            ' designation "A", the IP, the removed lessons' teachers in Obj, and the class key in
            ' parentheses in Description.
            Dim log = New LogHorarioService("teste", "127.0.0.1").GetLogWithDetails("APAGOU HORÁRIOS DIA").Single()
            Assert.Equal("A", log.Turma)
            Assert.Equal("127.0.0.1", log.IP)
            Assert.Contains("Rui Costa", CStr(log.Obj))
            Assert.Contains("(" & turma.Turma.Pk_Turma & ")", log.Description)
        End Using
    End Sub

    <Fact>
    Public Sub RemovingATeacherFromTheTimetableLeavesTheOtherTeachersCells()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim aulas As New DuasAulas(turma)
            ' Rui also gives the first lesson with Ana.
            Call New HorarioProfessore() With {.Fk_HorarioDatas = aulas.Celulas(0), .Fk_Professor = aulas.Professores(1)}.Save("teste")

            ' Ana is removed from both listed cells. Cell 0 keeps Rui's extra link, so both
            ' lessons show Rui and Ana's own range is empty.
            Call New HorariosService().RemoveProfessorDosHorarios(aulas.Celulas, aulas.Professores(0), "teste")

            Assert.Equal({"Rui Costa", "Rui Costa"}, HorarioDaTurma(turma).Select(Function(h) h.Professor))
            Assert.Empty(HorariosService.DaHorarioProfessorEntreDatas(aulas.Professores(0), Segunda, Segunda, TurmaDeQuatro.AnoLetivo, False))
        End Using
    End Sub

    <Fact>
    Public Sub TheExamCalendarPutsTwoExamsThatShareAStudentInTwoBlocks()
        ' prova makes an exam row for one student, with module "M1" and number "1". The student
        ' number doubles as the student's code and name suffix.
        Dim prova = Function(pk As Integer, sigla As String, aluno As Integer) New DTODadosCalendarioProvas(pk, 1, sigla, sigla, 1, "M1", "1", aluno, CStr(aluno), "Aluno " & aluno)
        Dim servico As New EscalonarCalendarioService()

        ' Both MAT rows join into one "MAT##1" exam for students 7 and 8. Student 8 also sits POR,
        ' so the exams cannot share a block, giving two plans of two entries each.
        Dim planos = servico.GeraCalendario({prova(1, "MAT", 7), prova(2, "MAT", 8), prova(3, "POR", 8)}.ToList())
        Assert.Equal(2, planos.Count)
        Assert.All(planos, Sub(p) Assert.Equal(2, p.Count))
        Assert.Equal({7, 8}, planos(0).Values.SelectMany(Function(b) b).Single(Function(l) l.DisciplinaModulo = "MAT##1").Alunos)

        ' Two exams with no student in common share one block.
        Dim juntos = servico.GeraCalendario({prova(1, "MAT", 7), prova(3, "POR", 8)}.ToList())
        ' Each plan has a single entry holding both exams. They are sorted here because their
        ' order inside the block is not asserted.
        Assert.All(juntos, Sub(p) Assert.Equal({"MAT##1", "POR##1"}, p.Single().Value.Select(Function(l) l.DisciplinaModulo).OrderBy(Function(s) s)))
        ' An empty exam list gives no plans.
        Assert.Empty(servico.GeraCalendario(New List(Of DTODadosCalendarioProvas)))
    End Sub

End Class
