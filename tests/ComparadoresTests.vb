Imports BriteRix.DALDTOs

' The comparers that order the DTO lists.
Public Class ComparadoresTests

    ''' <summary>
    ''' Copies the items, sorts the copy in place with the comparer under test, and maps each item
    ''' to one key, so the assertions compare only the field that comparer orders by.
    ''' </summary>
    Private Shared Function Ordena(Of T, K)(itens As IEnumerable(Of T), comparador As IComparer(Of T), chave As Func(Of T, K)) As K()
        Dim lista = itens.ToList()
        lista.Sort(comparador)
        Return lista.Select(chave).ToArray()
    End Function

    ''' <summary>
    ''' Expecting 0, -1, 1, 3 from 3, 0, -1, 1 means zero goes ahead of the negatives and the rest
    ''' ascend. The same values pass through four comparers, each reading a different field.
    ''' </summary>
    <Fact>
    Public Sub NumbersGoUpWithZeroAheadOfAll()
        Dim valores = {3, 0, -1, 1}
        Dim esperado = {0, -1, 1, 3}

        ' Only the fifth constructor argument varies, and it is read back as Ordem.
        Assert.Equal(esperado, Ordena(valores.Select(Function(v) New DTOMatriculaDeAlunoEmModulo(0, "", 0, "", v, False, False, "", 0, 0, "", Nothing, "")),
                                      New ComparadorDTOMatriculaDeAlunoEmModulo(), Function(d) d.Ordem))
        Assert.Equal(esperado, Ordena(valores.Select(Function(v) New DTOPercursoEscolarAluno() With {.AnoLectivo_Inteiro = v}),
                                      New ComparadorDTOPercursoEscolarAluno(), Function(d) d.AnoLectivo_Inteiro))
        ' The value goes in as the first argument here and as the fifth below, read back as
        ' NumOrdem and Processo.
        Assert.Equal(esperado, Ordena(valores.Select(Function(v) New DTOListaAlunosDirectorTurma(v, 0, "", 0, 0, 0)),
                                      New ComparadorDTOAlunosTurmaOrdem(), Function(d) d.NumOrdem))
        Assert.Equal(esperado, Ordena(valores.Select(Function(v) New DTOListaAlunosDirectorTurma(0, 0, "", 0, v, 0)),
                                      New ComparadorDTOAlunosTurmaProcesso(), Function(d) d.Processo))
    End Sub

    ''' <summary>
    ''' The empty name comes first, "ana" sorts before "Bruno", and "Élia" falls between "Bruno" and
    ''' "Fábio", which plain character codes would not give.
    ''' </summary>
    <Fact>
    Public Sub NamesGoUpIgnoringAccentsAndCaseWithEmptyFirst()
        Dim nomes = {"Fábio", "ana", "", "Élia", "Bruno"}
        Dim esperado = {"", "ana", "Bruno", "Élia", "Fábio"}

        Assert.Equal(esperado, Ordena(nomes.Select(Function(n) New DTOProfessoresNotificacoes(0, 0, n, "")),
                                      New ComparadorDTOProfessores(), Function(d) d.NomeProfessor))
        Assert.Equal(esperado, Ordena(nomes.Select(Function(n) New DTOListaAlunosDirectorTurma(0, 0, n, 0, 0, 0)),
                                      New ComparadorDTOAlunosTurma(), Function(d) d.NomeAluno))
        Assert.Equal(esperado, Ordena(nomes.Select(Function(n) New DTOAlunoTurmaParaEmail(0, 0, n, 0, 0, 0, "", "", "", "", "", "")),
                                      New ComparadorDTOAlunosTurmaEmail(), Function(d) d.NomeAluno))
    End Sub

    <Fact>
    Public Sub SubjectsGoUpByOrderAndASharedOrderPutsTheOneWithoutShiftLast()
        Dim disciplinas = {(2, 5), (1, 0), (1, 7), (0, 3)}.Select(Function(d) New DTODisciplinasProfessorMenuSumariosWeb(0, "", d.Item2, "", 0, d.Item1))

        ' Pairs are (order, shift). The two subjects at order 1 place shift 7 before shift 0.
        Assert.Equal({(0, 3), (1, 7), (1, 0), (2, 5)}, Ordena(disciplinas, New ComparadorDTODisciplinasTurmaMenuSumario(), Function(d) (d.Ordem_Disciplina, d.FK_OfertaTurno)))
        ' A class's seventeen subjects with no order set sort without error.
        Dim semOrdem = Enumerable.Range(1, 17).Select(Function(i) New DTODisciplinasProfessorMenuSumariosWeb(i, "", i, "", 0, 0))
        ' Seventeen distinct shifts after sorting show that no item was lost or repeated.
        Assert.Equal(17, Ordena(semOrdem, New ComparadorDTODisciplinasTurmaMenuSumario(), Function(d) d.FK_OfertaTurno).Distinct().Count())
    End Sub

    <Fact>
    Public Sub EventsGoNewestFirstThenByLatestPeriod()
        ' All events share the same class, so only date and period can decide the order.
        Dim eventos = {(New Date(2026, 3, 2), 1), (New Date(2026, 3, 9), 2), (New Date(2026, 3, 2), 4)}.Select(Function(e) New DTOEvento(e.Item1, e.Item2, "", DAL.UtilService.ClassesEventos.Falta, ""))

        ' The two events on 2 March go latest period first: 4, then 1.
        Assert.Equal({(New Date(2026, 3, 9), 2), (New Date(2026, 3, 2), 4), (New Date(2026, 3, 2), 1)},
                     Ordena(eventos, New ComparadorDTOEventoDecrescenteDataTempo(), Function(e) (e.Data, e.FK_TempoLectivo)))
    End Sub

    <Fact>
    Public Sub MeasuresGoNewestDayFirstThenBySubjectName()
        ' Dates are written day first; on the same day the time is not compared.
        Dim medidas = {("15/03/2026 10:00", "Matemática"), ("02/04/2026", "Português"), ("15/03/2026 09:00", "Ética")}.
            Select(Function(m) New DTOMedidasCorretivasRecuperacao(0, 0, 0, True, "", "", m.Item1, 0, 0, m.Item2, "", "", 0, 0))

        ' 2 April is the newest day. The two 15 March entries then order by subject name, Ética
        ' before Matemática, even though Ética's time is earlier.
        Assert.Equal({"Português", "Ética", "Matemática"}, Ordena(medidas, New ComparadorDTOMedidasCorretivas(), Function(m) m.Nome_Disciplina))
    End Sub

End Class
