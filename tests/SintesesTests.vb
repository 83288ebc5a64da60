Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Public Class SintesesTests

    ''' <summary>
    ''' Saves an unexcused absence type, an absence of the enrolment line on dia, and one timed
    ''' record for each pair of horas, taken as start then end. An odd number of hours makes horas(i
    ''' + 1) go out of range. Each call adds a new type row and returns its key.
    ''' </summary>
    Private Shared Function FaltaInjustificada(linha As Integer, dia As Date, ParamArray horas() As String) As Integer
        Dim tipo = New TipoFaltum() With {.TipoFalta = 1, .Letra = "I", .Descricao = "Injustificada"}
        tipo.Save("teste")
        Dim falta As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = linha, .DataFalta = dia}
        falta.Save("teste")
        For i = 0 To horas.Length - 1 Step 2
            ' i \ 2 + 1 numbers the timed records from 1: i = 0 gives record 1, and i = 2 gives
            ' record 2.
            Call New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = falta.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = tipo.Pk_TipoFalta, .Tempo = i \ 2 + 1, .HoraInicio = horas(i), .HoraTermo = horas(i + 1)}.Save("teste")
        Next
        Return tipo.Pk_TipoFalta
    End Function

    <Fact>
    Public Sub AnInterimSynthesisSavedForAStudentComesBackWithItsAbsenceTotals()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim linha = turma.Linhas(0).Pk_LinhaMatricula
            ' Two one-hour records fall on a single date.
            Dim tipo = FaltaInjustificada(linha, New Date(2026, 10, 5), "08:00", "09:00", "09:00", "10:00")
            Dim srv As New SintesesIntercalaresService()

            ' The totals come back keyed by enrolment line for every line asked for, including one
            ' that has no absences.
            Dim totais = srv.GenerateTotalFaltasIntercalares(New Date(2026, 9, 1), New Date(2026, 10, 31), New List(Of Integer) From {linha, turma.Linhas(1).Pk_LinhaMatricula})
            Assert.Equal({"I", "M", "D", "J"}, totais(linha).Select(Function(f) f._SiglaFalta))
            ' The day total is 2 for two records on one date, so it counts the timed records, not
            ' calendar dates.
            Assert.Equal(2.0, totais(linha)(0)._TotalDias)
            Assert.Equal(2.0, totais(linha)(0)._TotalHoras)
            ' A line with no absences still gets its four entries, each with 0 days.
            Assert.True(totais(turma.Linhas(1).Pk_LinhaMatricula).All(Function(f) f._TotalDias = 0))
            ' Hours are the time elapsed, not the hour marks crossed: 08:30 to 10:15 is 1.75.
            Dim outra = turma.Linhas(2).Pk_LinhaMatricula
            FaltaInjustificada(outra, New Date(2026, 10, 6), "08:30", "10:15")
            ' From 08:30 to 10:15 is 105 minutes, and 105 / 60 gives the total.
            Assert.Equal(1.75, srv.GenerateTotalFaltasIntercalares(New Date(2026, 9, 1), New Date(2026, 10, 31), New List(Of Integer) From {outra})(outra)(0)._TotalHoras)

            ' The synthesis stores its own absence row for the type: 2 days and 2 hours.
            Dim faltas As New List(Of DTOSinteseIntercalarFalta) From {New DTOSinteseIntercalarFalta(0, tipo, "I", 2, 2)}
            ' Key 0 in the DTO makes this save create a new synthesis under moment PERI#1.
            srv.SaveSinteseIntercalar(New DTOSinteseIntercalar(0, linha, "Atenção", "Tutoria", "Progride", faltas, ""), linha, "PERI#1", False, "teste")

            ' The results follow the order of the lines passed, so lidas(0) is the saved line and
            ' lidas(1) is the other one.
            Dim lidas = srv.GetSinteseIntercalarProfessor("PERI#1", New List(Of Integer) From {linha, turma.Linhas(1).Pk_LinhaMatricula}, New Date(2026, 9, 1), New Date(2026, 10, 31))
            Assert.True(lidas(0)._PKSinteseIntercalar > 0)
            Assert.Equal({"Atenção", "Tutoria", "Progride"}, {lidas(0)._Dificuldade, lidas(0)._Estrategia, lidas(0)._Observacoes})
            Assert.Equal(2.0, lidas(0)._RegistoFaltas.Single()._TotalDias)
            ' The other student has none saved: key 0 and the totals counted from the records.
            Assert.Equal(0, lidas(1)._PKSinteseIntercalar)
            ' This is one total per sign, as in the counted totals above.
            Assert.Equal(4, lidas(1)._RegistoFaltas.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ThePeriodMomentsComeFromTheClassSettingsEachWithTheMomentsUpToIt()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim srv As New SintesesIntercalaresService()
            ' A class with no settings has no moments, not even the base one.
            Assert.Empty(srv.GetListaMomentosAvaliacao(turma.Turma.Pk_Turma, 2, "2.º Período", 0, "", True))

            ' ConfigTurmaAvaliacao is itself a JSON string inside the JSON, so its quotes are
            ' escaped twice. It sets the start of period 1, the interim dates of periods 1 and 2,
            ' and publishing for period 2.
            turma.Turma.DadosExtra = "{""ConfigTurmaAvaliacao"":""{\""Inicio1P\"":\""2026-09-15\"",\""Intercalar1P\"":\""2026-10-30\"",\""Intercalar2P\"":\""2027-02-12\"",\""PublicarSintesesIntercalares2P\"":true}""}"
            turma.Turma.Save("teste")
            Dim momentos = srv.GetListaMomentosAvaliacao(turma.Turma.Pk_Turma, 2, "2.º Período", 0, "", True)

            ' For period 2 the list holds that period's interim moment first, then the base moment
            ' PERI#0.
            Assert.Equal({"PERI#2", "PERI#0"}, momentos.Select(Function(m) m._PKMomentoAvaliacao))
            Assert.Equal("2.º Intercalar", momentos(0)._DescricaoMomento)
            ' The second interim starts the day after the first interim's date and ends on
            ' Intercalar2P.
            Assert.Equal(New Date(2026, 10, 31), momentos(0)._DataInicio)
            Assert.Equal(New Date(2027, 2, 12), momentos(0)._DataFim)
            Assert.True(momentos(0)._PublicarSinteses)
            ' The moments for choosing a student run from the first interim up to this one.
            Assert.Equal({"PERI#1", "PERI#2"}, momentos(0)._ListaMomentosAvalParaSelecAluno.Select(Function(m) m._PKMomentoAvaliacao))
            ' The first of those moments starts at Inicio1P.
            Assert.Equal(New Date(2026, 9, 15), momentos(0)._ListaMomentosAvalParaSelecAluno(0)._DataInicio)
            Assert.True(momentos(1)._RegistoDeMomentoBasePeriodo)
        End Using
    End Sub

    <Fact>
    Public Sub RecalculatedAbsencesReplaceTheSavedTotals()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim linha = turma.Linhas(2).Pk_LinhaMatricula
            Dim tipo = FaltaInjustificada(linha, New Date(2026, 10, 5), "08:00", "09:00")
            Dim srv As New SintesesIntercalaresService()
            Dim dto As New DTOSinteseIntercalar(0, linha, "", "", "", New List(Of DTOSinteseIntercalarFalta) From {New DTOSinteseIntercalarFalta(0, tipo, "I", 1, 1)}, "")
            ' With False and key 0 the synthesis is inserted. The second save below, with True,
            ' replaces the saved totals.
            srv.SaveSinteseIntercalar(dto, linha, "PERI#1", False, "teste")
            Dim guardada = srv.GetSinteseIntercalarProfessor("PERI#1", New List(Of Integer) From {linha}, New Date(2026, 9, 1), New Date(2026, 10, 31)).Single()

            ' The day total of the read-back DTO is changed before it is saved again under the
            ' same key.
            guardada._RegistoFaltas(0)._TotalDias = 3
            srv.SaveSinteseIntercalar(guardada, linha, "PERI#1", True, "teste")

            Dim lida = srv.GetSinteseIntercalarProfessor("PERI#1", New List(Of Integer) From {linha}, New Date(2026, 9, 1), New Date(2026, 10, 31)).Single()
            ' The key is unchanged, so the second save updated the row rather than adding one.
            Assert.Equal(guardada._PKSinteseIntercalar, lida._PKSinteseIntercalar)
            Assert.Equal(3.0, lida._RegistoFaltas.Single()._TotalDias)
        End Using
    End Sub

    <Fact>
    Public Sub AGlobalSynthesisKeepsTheChosenLevelOfEachIndicator()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' The type row with key n has Tipo n, as the service's constants 1 to 4 assume.
            Dim niveis = {"Não revela", "Revela por vezes", "Revela", "Não observado"}
            ' The rows are saved in order on fresh tables, so row n gets key n and Tipo n.
            For n = 1 To 4
                Call New TipoAvaliacaoQualitativa() With {.Tipo = n, .Descricao = niveis(n - 1), .Fk_Escola = 1}.Save("teste")
            Next
            Dim srv As New SintesesIntercalaresService()
            Dim aluno = turma.Alunos(0).Pk_IdentAluno, matricula = turma.Matriculas(0).Pk_Matricula

            ' Nothing is saved yet, so the key comes back as 0 and the indicators are unset.
            Dim nova = srv.GetDadosSinteseGlobalIntercalar("PERI#1", matricula, aluno, turma.Turma.Pk_Turma, 1)
            ' Nothing saved yet: every indicator of the school (the update steps make them), none chosen.
            Assert.Equal(0, nova._PKSinteseIntercalarGlobal)
            Assert.True(nova._RegistoAvaliacao.Count > 1)
            Assert.True(nova._RegistoAvaliacao.All(Function(a) Not (a._NaoRevela OrElse a._RevelaPorVezes OrElse a._Revela OrElse a._NaoObservado)))
            ' Exactly one level is chosen, on the second indicator. The reload must keep it there.
            nova._RegistoAvaliacao(1)._Revela = True
            ' Key 0 makes this save insert the global synthesis along with its indicator rows.
            srv.SaveSinteseGlobal(0, nova._RegistoAvaliacao, aluno, turma.Turma.Pk_Turma, matricula, "PERI#1", "Bom período", "teste")

            Dim lida = srv.GetDadosSinteseGlobalIntercalar("PERI#1", matricula, aluno, turma.Turma.Pk_Turma, 1)
            Assert.Equal("Bom período", lida._Observacoes)
            ' The indicators come back in the same order, so index 1 is the indicator that was
            ' changed.
            Assert.Equal(nova._RegistoAvaliacao.Select(Function(a) a._Descricao), lida._RegistoAvaliacao.Select(Function(a) a._Descricao))
            Assert.Equal(1, lida._RegistoAvaliacao.Where(Function(a) a._Revela).Count)
            Assert.True(lida._RegistoAvaliacao(1)._Revela)
            Assert.False(lida._RegistoAvaliacao(1)._NaoRevela OrElse lida._RegistoAvaliacao(1)._RevelaPorVezes)
        End Using
    End Sub

End Class
