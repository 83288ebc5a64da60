Imports BriteRix.DAL

' Courses: a proposed grade authorised on its date, and a next-year class given the first year's offers.
Public Class CursosNotasOfertasTests

    <Fact>
    Public Sub AProposedGradeWithItsCriteriaGradeIsAuthorisedOnItsDate()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim lmm As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = c.Linhas(0).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = c.Distribuicoes(0).Pk_DistribuicaoModulo}
            lmm.Save("teste")
            Dim servico As New ModuloServiceNew()
            servico.GravaNotaPropostaLinhaMatriculaModuloComNotaCriterio(lmm.Pk_LinhaMatriculaModulo, "teste", 15, "05-05-2027", 14.6, "127.0.0.1", "teste")
            Dim lista = servico.GetListaAlunosClassificacoesModulosProfessor(c.Modulos(0).Pk_ModuloCurricular, c.Turma.Pk_Turma, c.Disciplinas(0).Pk_Disciplina, 1, 1, c.Turnos(0).Pk_OfertaTurno, c.Professores(0).Pk_Professor)
            Dim nota = lista.Single(Function(x) x._PKLinhaMatriculaModulo = lmm.Pk_LinhaMatriculaModulo)
            Assert.Equal(15.0, nota._NotaProposta)

            ' The proposal's date is the one the authorisation gives the grade.
            nota._AutorizouNota = True
            servico.GravaAutorizacaoNotas(lista, "127.0.0.1", "teste")
            Dim lida As New LinhaMatriculaModulo(lmm.Pk_LinhaMatriculaModulo)
            Assert.Equal((15.0, New Date(2027, 5, 5), 14.6), (lida.Nota, lida.DataNota, lida.NotaCriterios))
        End Using
    End Sub

    <Fact>
    Public Sub ACoursesNextYearClassWithoutOffersIsListedAndGetsTheFirstYearsOffersForItsYear()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim segunda As New Turma() With {.Fk_Ano = 15, .AnoLectivo = TurmaDeCurso.AnoLetivo + 1, .Designacao = "A", .NumeroOfertaCurso = 1}
            segunda.Save("teste")
            For Each m In c.Matrizes
                Call New DistribuicaoCurricular() With {.Fk_MatrizCurricular = m.Pk_MatrizCurricular, .Ano = 2, .Fk_Escola = 1}.Save("teste")
            Next
            Dim s As New AuxiliosServiceNew()

            ' The course's classes are told apart by their school year's order in the level (10, 11, 12).
            Dim curso = s.GetCursosSemDistribuicao3Anos(TurmaDeCurso.AnoLetivo, 1, False).Single()
            Assert.Equal(("Técnico de Informática", c.Turma.Pk_Turma, segunda.Pk_Turma), (curso.Nome, curso.FK_Curso, curso.NumeroOfertaCurso))
            s.UpdateDistribuicaoEmFalta3Anos(curso, "teste")

            Dim ofertas = New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_Turma, segunda.Pk_Turma).Load()
            Assert.Equal({1, 2}, ofertas.Select(Function(o) o.Ordem).OrderBy(Function(x) x))
            Assert.Equal(2, New DistribuicaoModuloCollection().Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular, ofertas.Single(Function(o) o.Ordem = 1).Pk_OfertaCurricular).Load().Count)
        End Using
    End Sub

End Class
