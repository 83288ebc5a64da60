Imports BriteRix.DAL

Public Class ConsultasTests

    ''' <summary>
    ''' Each lookup is checked against the fixture's second offer, shift or subject, so a lookup
    ''' that returned the first would fail.
    ''' </summary>
    <Fact>
    Public Sub TheCourseLookupsGiveTheIDsOfTheOfferShiftAndSubjectAskedFor()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim servico As New CursoService()
            Assert.Equal(c.Disciplinas(1).Pk_Disciplina, servico.DaIDDisciplinaPelaOfertaCurricular(c.Ofertas(1).Pk_OfertaCurricular))
            Assert.Equal(c.Disciplinas(1).Pk_Disciplina, servico.GetPKDisciplinaPelaOfertaTurno(c.Turnos(1).Pk_OfertaTurno))
            Assert.Equal(c.Ofertas(1).Pk_OfertaCurricular, servico.DaIDOfertaCurricularPelaTurmaDisciplina(c.Turma.Pk_Turma, c.Disciplinas(1).Pk_Disciplina))
            ' The second teacher has a shift only in the first subject, so the list holds exactly
            ' that shift's key.
            Assert.Equal({c.Turnos(0).Pk_OfertaTurno}, servico.DaListaIDOfertaTurnoDisciplinaComTurnos(c.Disciplinas(0).Pk_Disciplina, c.Turma.Pk_Turma, c.Professores(1).Pk_Professor))
            ' A teacher with no shift in the subject gets no shift.
            Assert.Empty(servico.DaListaIDOfertaTurnoDisciplinaComTurnos(c.Disciplinas(1).Pk_Disciplina, c.Turma.Pk_Turma, c.Professores(1).Pk_Professor))
        End Using
    End Sub

    ''' <summary>
    ''' Two classes are built from the same fixture and only one is deleted. A single loop checks
    ''' both, expecting rows to exist only for the class that stays.
    ''' </summary>
    <Fact>
    Public Sub DeletingAClassRemovesItsOwnOffersShiftsAndModulesAndNoneOfAnotherClass()
        Using bd = BasesDeDados.Actualizadas()
            Dim fica As New TurmaDeCurso()
            Dim apaga As New TurmaDeCurso()
            ' The service takes a list of class keys, an address and a user; only the class to
            ' delete is passed.
            Call New CursoService().ApagaCursoTurma({apaga.Turma.Pk_Turma}.ToList(), "127.0.0.1", "teste")
            For Each c In {fica, apaga}
                Dim existe = c Is fica
                ' IsLoaded is false when no row has the key, so a deleted row reads as not loaded.
                Assert.Equal(existe, New Turma(c.Turma.Pk_Turma).IsLoaded)
                Assert.All(c.Ofertas, Sub(o) Assert.Equal(existe, New OfertaCurricular(o.Pk_OfertaCurricular).IsLoaded))
                Assert.All(c.Turnos, Sub(t) Assert.Equal(existe, New OfertaTurno(t.Pk_OfertaTurno).IsLoaded))
                Assert.All(c.ProfessoresTurno, Sub(p) Assert.Equal(existe, New ProfessorTurno(p.Pk_ProfessorTurno).IsLoaded))
                Assert.All(c.Distribuicoes, Sub(d) Assert.Equal(existe, New DistribuicaoModulo(d.Pk_DistribuicaoModulo).IsLoaded))
            Next
        End Using
    End Sub

End Class
