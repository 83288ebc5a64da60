Imports BriteRix.DAL
Imports GalmelioMais.Core

' Users, notifications, events, logs and versions: the jobs that the
' earlier tests leave out, on databases brought up to date, with data made through the DAL records.
Public Class IdentTests

    ''' <summary>
    ''' The users database connection string is read from the app setting "ConexaoUtilizadores". The
    ''' raw inserts and the users service calls all take it explicitly.
    ''' </summary>
    Private Shared ReadOnly Property Utilizadores As String
        Get
            Return System.Configuration.ConfigurationManager.AppSettings("ConexaoUtilizadores")
        End Get
    End Property

    <Fact>
    Public Sub TheUsersOfTheProgramAndTheDaysAccessesAreNamedFromTheUsersDatabase()
        Using bd = BasesDeDados.Actualizadas()
            ' The test relies on these rows getting keys 1 for ana and 2 for rui. The name row and
            ' the access loop use those numbers.
            SQL.X(Utilizadores, "INSERT INTO Utilizador (Login, Email) VALUES ('ana', 'ana@e.pt')", SQL.EmptyParam)
            SQL.X(Utilizadores, "INSERT INTO Utilizador (Login, Email) VALUES ('rui', 'rui@e.pt')", SQL.EmptyParam)
            SQL.X(Utilizadores, "INSERT INTO NomesUtilizadores (FK_Utilizador, Nome) VALUES (1, 'Ana Dias')", SQL.EmptyParam)
            Dim s As New UtilizadoresService()
            ' Users 1, 2 and -1 each get one access with role "Professor" and the same IP, so all
            ' three appear in today's list.
            For Each u In {1, 2, -1}
                s.GravaRegistoEntradaUtilizador(u, "Professor", "10.0.0.5")
            Next

            ' A kept name wins over the login; the students' consultation is entered as user -1.
            Dim usaram = s.DaListaUtilizadoresUsaramPrograma(Utilizadores)
            ' User 1 has a NomesUtilizadores row and is named "Ana Dias". User 2 falls back to the
            ' login "rui". -1 maps to "Consulta Alunos".
            Assert.Equal({"Ana Dias", "rui", "Consulta Alunos"}, {usaram(1), usaram(2), usaram(-1)})
            Dim hoje = s.DaListaAcessosUtilizador(Date.Today, Utilizadores)
            ' The day's list names a login without a kept name through the sign-in service, which here knows none.
            Assert.Equal({"", "Ana Dias", ""}, hoje.OrderByDescending(Function(a) a.FK_Utilizador).Select(Function(a) a.Nome_Utilizador))
            ' Accesses are grouped by day, so three days earlier has none.
            Assert.Empty(s.DaListaAcessosUtilizador(Date.Today.AddDays(-3), Utilizadores))
        End Using
    End Sub

    <Fact>
    Public Sub ATeachersLoginIsLinkedOnceAndGivesTheTeachersEmail()
        Using bd = BasesDeDados.Actualizadas()
            ' docente saves an identification teacher at school 1 with the given name and tax
            ' number, Apagado False and empty contact fields.
            Dim docente = Function(nome As String, nif As String)
                              Dim d As New DALIDENT.Professor(0) With {.Nome = nome, .Fk_Escola = 1, .Apagado = False, .NumeroContribuinte = nif, .NomeReduzido = nome, .Email = "", .Telefone = "", .NumID = ""}
                              d.Save("teste")
                              Return d
                          End Function
            Dim ana = docente("Ana Lopes", "111")
            Dim rui = docente("Rui", "222")
            ' Application 1 gets profile 1, "Pessoal Docente", and user 1, 'ana', is put in it.
            ' getListaLoginsDocentes must then return exactly that login.
            SQL.X(Utilizadores, "INSERT INTO Aplicacao (Nome) VALUES ('InovarAlunos')", SQL.EmptyParam)
            SQL.X(Utilizadores, "INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Pessoal Docente', 1)", SQL.EmptyParam)
            SQL.X(Utilizadores, "INSERT INTO Utilizador (Login, Email) VALUES ('ana', 'ana@e.pt')", SQL.EmptyParam)
            SQL.X(Utilizadores, "INSERT INTO UtilizadorNoPerfil (FK_Utilizador, FK_PerfilDaAplicacao) VALUES (1, 1)", SQL.EmptyParam)
            Dim s As New UtilizadoresService()
            Assert.Equal("ana", s.getListaLoginsDocentes(Utilizadores).Single().Value)

            s.SetDocenteToLogin(ana.Pk_Professor, 1, "Ana Lopes", "ana", "10.0.0.5", "admin")
            Assert.Equal("ana@e.pt", s.GetListaEmailsUtilizadorDocente(New List(Of Integer) From {ana.Pk_Professor}, Utilizadores)(ana.Pk_Professor))
            Assert.Equal({"Rui"}, s.DaListaProfessoresNovoUtilizador(1).Select(Function(p) p.Nome))

            ' The login linked again moves its one link to the other teacher.
            s.SetDocenteToLogin(rui.Pk_Professor, 1, "Rui", "ana", "10.0.0.5", "admin")
            ' Linking login 1 again to Rui leaves exactly one link row, now pointing at Rui, so
            ' Ana becomes the one offered for a new login.
            Assert.Equal(rui.Pk_Professor, New DALIDENT.LigacaoUtilizadorProfessorCollection().Load().Single().Fk_Professor)
            Assert.Equal({"Ana Lopes"}, s.DaListaProfessoresNovoUtilizador(1).Select(Function(p) p.Nome))

            ' A new link is logged under the link's own key.
            s.SetDocenteToLogin(ana.Pk_Professor, 5, "Ana Lopes", "eva", "10.0.0.5", "admin")
            ' User 5 has no users-database row, yet the link is still made. The log entry is found
            ' by Fk_RegistoTabelaOrigem equal to that link's key.
            Dim nova = New DALIDENT.LigacaoUtilizadorProfessor(DALIDENT.LigacaoUtilizadorProfessor.Columns.Fk_Utilizador, 5).Pk_LigacaoUtilizadorProfessor
            Assert.False(New Log(Log.Columns.Fk_RegistoTabelaOrigem, nova).IsNew)
        End Using
    End Sub

    <Fact>
    Public Sub TeachersToNotifyAreMergedByTaxNumberFromBothTables()
        Using bd = BasesDeDados.Actualizadas()
            ' The professional teachers (P_Professor) mirror the identification ones at the same keys;
            ' a teacher of the students' application alone has no professional row.
            For Each p In {("Ana Lopes", "111"), ("Rui", "222"), ("Eva", "333")}
                ' Keys come out as 1, 2 and 3 in the identification table and as 1 and 2 in the
                ' professional one. Eva has only identification key 3.
                Call New DALIDENT.Professor(0) With {.Nome = p.Item1, .NumeroContribuinte = p.Item2}.Save("teste")
                If p.Item1 <> "Eva" Then Call New Professor(0) With {.Nome = p.Item1, .NumeroContribuinte = p.Item2}.Save("teste")
            Next

            Dim profs = New NotificacoesService().DaListaProfessoresAlunosEProfissional()

            ' Rows are matched by tax number across both tables. Eva, with no professional row,
            ' gets 0 as her professional key. The result is sorted by name because its order is
            ' not asserted.
            Assert.Equal({("Ana Lopes", 1, 1), ("Eva", 3, 0), ("Rui", 2, 2)}, profs.Select(Function(p) (p.NomeProfessor, p.Pk_ProfessorAlunos, p.Pk_ProfessorProfissional)).OrderBy(Function(x) x.NomeProfessor))
        End Using
    End Sub

    <Fact>
    Public Sub AClassesAbsencesAreEventsWithTheStudentsTotalsAndLimit()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            For Each dia In {New Date(2026, 10, 5), New Date(2026, 10, 6)}
                ' The first enrolment line gets absences on two days, each with one period of
                ' absence type 1 from 08:30 to 09:20.
                Dim falta As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = t.Linhas(0).Pk_LinhaMatricula, .DataFalta = dia}
                falta.Save("teste")
                Call New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = falta.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = 1, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20"}.Save("teste")
            Next
            ' eventos runs DaEventos for absence events of the class in October 2026 under
            ' EmPortugues. Only porAno varies between the two calls.
            Dim eventos = Function(porAno As Boolean) BasesDeDados.EmPortugues(Function() New EventosService().DaEventos(1, t.Turma.Pk_Turma, 0, 2026, UtilService.ClassesEventos.Falta, New Date(2026, 10, 1), New Date(2026, 10, 31), 0, 0, porAno, 0, UtilService.TipoConfigMXPortaria235.FaltasPorCurso))

            Dim ev = eventos(True)
            Assert.Equal({New Date(2026, 10, 5), New Date(2026, 10, 6)}, ev.Select(Function(e) e.Data))
            ' The text gives times, type, student, subject, then the student's totals. 2 matches
            ' the two absences saved, and the limit is 14MX.
            Assert.Equal("08:30 / 09:20 - Falta - Ana - Matemática (I) (2I - 0J - 0M - 0D - 0P - 14MX)", ev(0).Texto)
            ' With porAno False the event texts come out the same for these data.
            Assert.Equal(ev.Select(Function(e) e.Texto), eventos(False).Select(Function(e) e.Texto))
        End Using
    End Sub

    <Fact>
    Public Sub ABehaviourRecordOfTheOffersSubjectIsAnEventAtItsTime()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeCurso()
            ' One behaviour record is saved for every subject of the course, all for the second
            ' student. Only one event comes back, as DaEventos is given t.Ofertas(0)'s offer key.
            For Each d In t.Disciplinas
                Call New DALIDENT.MatriculaComportamentoAluno() With {.Fk_Turma = t.Turma.Pk_Turma, .Fk_Aluno = t.Alunos(1).Pk_IdentAluno, .Fk_Disciplina = d.Pk_Disciplina,
                    .AplicacaoOrigem = CInt(GalmelioMais.Core.[Shared].AppItem.Ocorrencias), .Data = New Date(2026, 10, 7, 14, 30, 0), .Grau = 2, .Comportamento = "Conversa"}.Save("teste")
            Next

            Dim ev = BasesDeDados.EmPortugues(Function() New EventosService().DaEventos(1, t.Turma.Pk_Turma, 0, 2026, UtilService.ClassesEventos.Comportamento, New Date(2026, 10, 1), New Date(2026, 10, 31), 0, t.Ofertas(0).Pk_OfertaCurricular, True, 0, UtilService.TipoConfigMXPortaria235.FaltasPorCurso))

            Dim e = Assert.Single(ev)
            ' Data keeps the 14:30 time of day, and TextoAdicional carries the behaviour text.
            Assert.Equal((New Date(2026, 10, 7, 14, 30, 0), "Conversa"), (e.Data, e.TextoAdicional))
            Assert.Equal("14:30 - Comportamento - Bruno - Grau 2 - Matemática", e.Texto)
        End Using
    End Sub

    ''' <summary>
    ''' SaveLogAlteracaoNotas returns nothing, so this wrapper gives EmPortugues a function to run.
    ''' It always returns True.
    ''' </summary>
    Private Shared Function Guarda(s As LogService, m As LinhaMatriculaModulo, nota As Double, data As String) As Boolean
        s.SaveLogAlteracaoNotas(m, nota, data, "ALTEROU REGISTO NOTA MODULO - Pauta", "10.0.0.5", "prof")
        Return True
    End Function

    <Fact>
    Public Sub AGradeChangeIsLoggedOnceAndListedInTheStudentsHistory()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            ' Takes the first module line of the first student's enrolment line.
            Dim m = New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, t.Linhas(0).Pk_LinhaMatricula).Load()(0)
            Dim s As New LogService()

            ' Saving grade 17 on 20/12/2026 over the stored 11 on 15/12/2026 is a change, so one
            ' entry is logged.
            BasesDeDados.EmPortugues(Function() Guarda(s, m, 17, "20/12/2026"))
            ' The grade and date it already has: no change, no entry.
            BasesDeDados.EmPortugues(Function() Guarda(s, m, 11, "15/12/2026"))

            ' Single demands exactly one history row for the first student. It shows module M1,
            ' year "1(10)", and the user with IP.
            Dim h = s.GetDataTableLOGNotasAlteradas_InovarAlunos(t.Alunos(0).Pk_IdentAluno, False).Rows.Cast(Of DataRow).Single()
            Assert.Equal(("M1", "1(10)", "prof (10.0.0.5)"), (CStr(h("modulo")), CStr(h("ano")), CStr(h("ModifiedBy"))))
            ' The value text holds the stored grade and date first, then the grade and date being
            ' saved.
            Assert.Equal(" ( NotaGravada:11;  DataGravada:15/12/2026;  NotaParaGravar:17;  DataNotaParaGravar:20/12/2026 ) ", h("NotaValor"))
            Assert.Empty(s.GetDataTableLOGNotasAlteradas_InovarAlunos(t.Alunos(1).Pk_IdentAluno, False).Rows)
        End Using
    End Sub

    <Fact>
    Public Sub AGuardiansDataAndAnAllowanceTierChangeAreLogged()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim s As New LogService()
            Dim ee As New EncarregadoEducacao() With {.Nome = "Rui Sousa", .Tipo = 1, .Email = "r@e.pt"}
            ee.Save("teste")

            ' The guardian must be saved first. The entry is found by a fixed key string, and its
            ' description holds the record as "Nome":"Rui Sousa".
            s.SaveAlteracaoDadosEE(ee, "admin", "10.0.0.5")
            Assert.True(s.CheckLogExiste("D88D121B-03BE-406E-9924-3FFE12524E47"))
            Assert.Contains("""Nome"":""Rui Sousa""", New LogCollection().Load().Last().Descricao)

            ' "A" and "A " differ only by a trailing space and log nothing, so
            ' CheckLogExiste("ASE") stays False. Changing to "B" logs the class key, designation A
            ' and year 1(10).
            s.SaveLogAlteracaoEscalaoAse("A", 1, "A ", 1, t.Matriculas(0), "10.0.0.5", "admin", "ASE", False)
            Assert.False(s.CheckLogExiste("ASE"))
            s.SaveLogAlteracaoEscalaoAse("A", 1, "B", 1, t.Matriculas(0), "10.0.0.5", "admin", "ASE", False)
            Assert.Contains("idTurma:" & t.Turma.Pk_Turma & "; DesignacaoTurma:A; Ano:1(10)", New LogCollection().Load().Last().Descricao)
        End Using
    End Sub

    <Fact>
    Public Sub TheRecordedVersionsAreListedAndDecideWhetherToUpdate()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New ActualizacaoService()
            ' The web version is stored as "2099.001" and the school version as "2099001". Both
            ' lists must show version number 2099001.
            s.GravaVersaoWeb(1, "2099.001")
            Call New Versao() With {.Fk_Escola = 1, .VersaoX = "2099001"}.Save("teste")

            Assert.Contains(BasesDeDados.EmPortugues(Function() s.DaListaVersoesWeb(1)), Function(v) v.Versao_Numero = 2099001)
            Assert.Contains(BasesDeDados.EmPortugues(Function() s.DaListaVersoes(1)), Function(v) v.Versao_Numero = 2099001)
            ' School 7 has no web version and gives an empty string. School 1's database version
            ' reads back as 2099001.
            Assert.Equal(("", 2099001), (s.DaVersaoBaseDadosWebTexto(7), s.DaVersaoBaseDados(1)))
            ' An equal version 2099001 needs no update, while 2099002, one higher, does.
            Assert.Equal({False, True}, {s.PrecisaActualizar(2099001, 1), s.PrecisaActualizar(2099002, 1)})
        End Using
    End Sub

    <Fact>
    Public Sub AClassGetsItsOwnCopyOfTheYearsLessonGrid()
        Using bd = BasesDeDados.Actualizadas()
            Dim ano As New AnoLectivo() With {.Ano = 2026, .Fk_Escola = 1}
            ano.Save("teste")
            ' A grid row with Fk_TurmaSeAplicavel 0 is the year's shared row, which the check
            ' below copies for class 9.
            Dim partilhado As New AnoLectivoTempoLectivoTurma() With {.Fk_AnoLectivo = ano.Pk_AnoLectivo, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20", .Fk_TurmaSeAplicavel = 0}
            partilhado.Save("teste")
            Dim s As New AnoLectivoService()

            ' The check runs twice for class 9 but must make only one copy, leaving two grid rows
            ' in all.
            AnoLectivoService.CheckTurmaTemGrelhaTempos_PeloAno(2026, 9, "teste")
            AnoLectivoService.CheckTurmaTemGrelhaTempos_PeloAno(2026, 9, "teste")

            Assert.Equal({"08:30", "09:20"}, s.DaHoraInicioFimTempoLectivo(1, 2026, 1, 9))
            Dim pk = s.GetPKTempoLectivo(1, 2026, "08:30", 9)
            ' For class 9 the lookup returns the class's own copy, not the shared row.
            Assert.NotEqual(partilhado.Pk_AnoLectivoTempoLectivo, pk)
            Assert.Equal(9, New AnoLectivoTempoLectivoTurma(pk).Fk_TurmaSeAplicavel)
            Assert.Equal(2, New AnoLectivoTempoLectivoTurmaCollection().Load().Count)
        End Using
    End Sub

End Class
