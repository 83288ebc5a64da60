Imports System.Web.Security
Imports BriteRix.DAL

' Users' access records, notifications to teachers, logs and the web version record,
' on a school's databases made from the schema and brought up to date.
Public Class UtilizadoresTests


    ''' <summary>
    ''' An access is saved open, then closed. The list shows it under the name of the teacher linked
    ''' to the user's key.
    ''' </summary>
    <Fact>
    Public Sub AUsersEntryAndExitAreListedUnderTheTeachersName()
        Using bd = BasesDeDados.Actualizadas()
            Dim prof As New DALIDENT.Professor(0) With {.Nome = "Ana Lopes"}
            prof.Save("teste")
            ' The link from user key 7 to the teacher is what gives the access its name.
            Dim lig As New DALIDENT.LigacaoUtilizadorProfessor() With {.Fk_Utilizador = 7, .Fk_Professor = prof.Pk_Professor}
            lig.Save("teste")
            Dim s As New UtilizadoresService()

            ' This returns the access's key, which the exit step uses to close that same row.
            Dim id = s.GravaRegistoEntradaUtilizador(7, "Professor", "10.0.0.5")
            Dim aberto = s.DaListaAcessosUtilizador(7, "").Single()
            s.GravaRegistoSaidaUtilizador(id)
            ' There is still a single row, so the exit updated the entry rather than adding a
            ' record.
            Dim fechado = s.DaListaAcessosUtilizador(7, "").Single()

            ' "--" marks an access that has not been closed yet.
            Assert.Equal("--", aberto.Data_Saida)
            Assert.Equal(id, fechado.PK_ControloAcesso)
            Assert.Equal("Ana Lopes", fechado.Nome_Utilizador)
            Assert.Equal("10.0.0.5", fechado.Endereco_IP)
            Assert.NotEqual("--", fechado.Data_Saida)
        End Using
    End Sub

    <Fact>
    Public Sub ANotificationDeletedByOneTeacherStaysForTheOtherAndIsLogged()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New NotificacoesService()
            ' The two keys go to teachers 11 and 12, as the lists read below show.
            Dim destinos As New Dictionary(Of String, String) From {{"0#11", "111"}, {"0#12", "122"}}

            ' Teacher 10 sends. The keys come back one per destination: ids(0) for 11 and ids(1)
            ' for 12.
            Dim ids = s.GravaNotificacoes(destinos, "Reunião", "Sala 3 às 15h", 0, 10, "100")
            ' The lambda runs the query again on each call, so it sees the deletions. Type "R"
            ' groups received notifications and "E" sent ones.
            Dim recebidas = Function(prof As Integer) s.DaListaNotificacoesDoProfessor(prof).Where(Function(g) g.Tipo = "R").SelectMany(Function(g) g.Notificacoes).ToList()
            Assert.Equal("Reunião", recebidas(11).Single().Assunto)
            Assert.Equal(ids(1), recebidas(12).Single().Pk_Notificacao)

            s.ApagaNotificacao(ids(0), 11, "10.0.0.5", "prof11")

            Assert.Empty(recebidas(11))
            Assert.Single(recebidas(12))
            ' The sender still sees both: the recipient's deletion hides it from the recipient only.
            Assert.Equal(2, s.DaListaNotificacoesDoProfessor(10).Where(Function(g) g.Tipo = "E").SelectMany(Function(g) g.Notificacoes).Count())
            ' A deletion by the recipient writes one log row naming the notification and the user.
            Dim log = New DALIDENT.NotificacaoApagadaProfessorLogCollection().Load().Single()
            Assert.Equal(ids(0), log.Fk_NotificacaoProfessor)
            Assert.Equal("prof11", log.Utilizador)
        End Using
    End Sub

    <Fact>
    Public Sub ANotificationDeletedByItsSenderLeavesItWithTheRecipient()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New NotificacoesService()
            Dim ids = s.GravaNotificacoes(New Dictionary(Of String, String) From {{"0#11", "111"}}, "Aviso", "texto", 0, 10, "100")

            ' The sender deletes its own notification.
            s.ApagaNotificacao(ids(0), 10, "10.0.0.5", "prof10")

            ' The sender's sent list is empty, while the recipient still has it.
            Assert.Empty(s.DaListaNotificacoesDoProfessor(10).Where(Function(g) g.Tipo = "E"))
            Assert.Single(s.DaListaNotificacoesDoProfessor(11).Where(Function(g) g.Tipo = "R"))
        End Using
    End Sub

    <Fact>
    Public Sub TheAgendaOfAClassBetweenTwoDatesComesBackAsItsEvents()
        Using bd = BasesDeDados.Actualizadas()
            Dim disciplina As New DAL.Disciplina() With {.NomeExtenso = "Matemática", .Fk_Escola = 1}
            disciplina.Save("teste")
            ' Four entries are made: one in range for class 5, one for class 5 outside the dates,
            ' one of class 6, and one in range without a description.
            For Each agenda In {(5, New Date(2026, 10, 7), "Teste de Matemática"), (5, New Date(2026, 11, 20), "Fora do período"), (6, New Date(2026, 10, 8), "Outra turma"), (5, New Date(2026, 10, 9), "")}
                Call New ProfessorAgenda() With {.Fk_Turma = agenda.Item1, .Fk_Professor = 3, .Fk_Disciplina = disciplina.Pk_Disciplina, .Data = agenda.Item2,
                                               .Descricao = agenda.Item3, .HoraInicio = "10:00", .HoraTermo = "11:30", .Fk_AnoLectivoTempoLectivo = 1}.Save("teste")
            Next

            ' The events are asked for class 5 and teacher 3 between the two dates, limited to
            ' agenda entries.
            Dim eventos = New EventosService().DaEventos(1, 5, 3, 2026, UtilService.ClassesEventos.Agenda, New Date(2026, 10, 1), New Date(2026, 10, 31), 0, 0, False, 0, UtilService.TipoConfigMXPortaria235.FaltasPorCurso)

            ' Only the two entries in range for class 5 come back, latest date first.
            Assert.Equal({New Date(2026, 10, 9), New Date(2026, 10, 7)}, eventos.Select(Function(e) e.Data).ToArray())
            Assert.All(eventos, Sub(e) Assert.Equal(UtilService.ClassesEventos.Agenda, e.Tipo))
            Assert.EndsWith("Teste de Matemática", eventos(1).Texto)
            ' An agenda entry without a description is shown under its subject's name.
            Assert.EndsWith("Matemática", eventos(0).Texto)
        End Using
    End Sub

    <Fact>
    Public Sub ANotificationReceivedBetweenTheDatesIsAnEventOfTheTeacher()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New NotificacoesService()
            Dim ids = s.GravaNotificacoes(New Dictionary(Of String, String) From {{"0#11", "111"}}, "Reunião", "Sala 3", 0, 10, "100")
            ' The range is yesterday to today because the notification gets today's date when it
            ' is saved. The lambda runs the query again on each call.
            Dim eventos = Function() New EventosService().DaEventos(1, 5, 11, 2026, UtilService.ClassesEventos.Notificações, Date.Today.AddDays(-1), Date.Today, 0, 0, False, 0, UtilService.TipoConfigMXPortaria235.FaltasPorCurso)

            Assert.Equal("Sala 3", eventos().Single().TextoAdicional)
            s.ApagaNotificacao(ids(0), 11, "10.0.0.5", "prof11")
            ' Once the recipient deletes the notification, it is no longer an event.
            Assert.Empty(eventos())
        End Using
    End Sub

    <Fact>
    Public Sub ASavedLogIsFoundByItsType()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New LogService()

            ' Saves a log of type "TesteLog". The user given is 60 characters long.
            s.SaveLog("TesteLog", "10.0.0.5", "descrição", "", Nothing, New String("u"c, 60), 3)

            Assert.True(s.CheckLogExiste("TesteLog"))
            Assert.False(s.CheckLogExiste("OutroLog"))
        End Using
    End Sub

    <Fact>
    Public Sub TheWebVersionRecordedIsReportedBack()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New ActualizacaoService()

            ' "2099.001" is stored for school 1.
            s.GravaVersaoWeb(1, "2099.001")

            ' It reads back as the integer 2099001. School 2 has none and gives 0.
            Assert.Equal(2099001, s.DaVersaoBaseDadosWeb(1))
            Assert.Equal(0, s.DaVersaoBaseDadosWeb(2))
            ' VerificaVersaoNetJaExiste reads the program's versions (D_Versao), not the web ones.
            Assert.False(s.VerificaVersaoNetJaExiste(2099001, 1))
            Dim v As New Versao() With {.Fk_Escola = 1, .VersaoX = "2099001"}
            ' The check finds the version only once a D_Versao row exists, and only for its
            ' school.
            v.Save("teste")
            Assert.True(s.VerificaVersaoNetJaExiste(2099001, 1))
            Assert.False(s.VerificaVersaoNetJaExiste(2099001, 2))
        End Using
    End Sub

    <Fact>
    Public Sub TheUsersDatabaseThatTheSettingNamesIsFound()
        Using bd = BasesDeDados.Actualizadas()
            Assert.True(New UtilizadoresService().CheckTemBaseDadosUsers())
        End Using
    End Sub

    <Fact>
    Public Sub TheSerializedModelReturnsTheMigrationHistoryItHolds()
        Using bd = BasesDeDados.Actualizadas()
            ' Nothing has been persisted yet, so the model is Nothing.
            Assert.Null(New BriteRix.Utilizadores().GetSerializedModel())
            Dim historia As New List(Of BriteRix.Utilizadores.Historico) From {
                New BriteRix.Utilizadores.Historico(4, 40, "ana", "ana.sousa", "a1", "b2", "Fusao", 7, 70, "Alunos", "Professor", "Ana Sousa", "ana@escola.pt")}
            ' The data is stored under "Profissional-Utilizadores", the key that
            ' GetSerializedModel reads.
            BriteRix.ModelPersister.UpsertWithKeySuplement(New BriteRix.Utilizadores.BigDataForMP(historia, "SELECT 1"), Guid.NewGuid(), "Profissional-Utilizadores")

            Dim modelo = New BriteRix.Utilizadores().GetSerializedModel()

            Assert.Equal("SELECT 1", modelo.Query)
            ' The single history entry comes back with its new teacher key, new login and
            ' teacher's name.
            Dim h = modelo.Historico.Single()
            Assert.Equal(40, h.IDProfessorNovo)
            Assert.Equal("ana.sousa", h.LogInNovo)
            Assert.Equal("Ana Sousa", h.NomeProfessor)
        End Using
    End Sub

    ' The site's sign-in service as a host registers it: it knows one login, "ana", whose key is 7.
    Private Class SignInComUmUtilizador
        Inherits SignIn.StandInMembershipProvider

        ''' <summary>
        ''' Object.Equals matches only a boxed Integer 7, so a Long 7 or any other key gives
        ''' Nothing.
        ''' </summary>
        Public Overrides Function GetUser(providerUserKey As Object, userIsOnline As Boolean) As MembershipUser
            Return If(Equals(providerUserKey, 7), New Login(), Nothing)
        End Function
    End Class

    Private Class Login
        Inherits MembershipUser

        ''' <summary>
        ''' The login name is fixed, the only member the test reads.
        ''' </summary>
        Public Overrides ReadOnly Property UserName As String = "ana"
    End Class

    <Fact>
    Public Sub AnAccessOfALoginThatIsNoTeacherIsListedUnderTheNameThatItsKeyHasInTheSignInService()
        Using bd = BasesDeDados.Actualizadas()
            ' TrocaSignIn returns the provider it replaced, which Finally puts back so later tests
            ' don't get this one.
            Dim anterior = BasesDeDados.TrocaSignIn(New SignInComUmUtilizador())
            Try
                Dim s As New UtilizadoresService()
                ' Key 7 has no teacher link here, so the name has to come from the sign-in
                ' service.
                s.GravaRegistoEntradaUtilizador(7, "Aluno", "10.0.0.5")

                ' The users' database connection setting is passed along for the name lookup.
                Dim acesso = s.DaListaAcessosUtilizador(7, System.Configuration.ConfigurationManager.AppSettings("ConexaoUtilizadores")).Single()

                Assert.Equal("ana", acesso.Nome_Utilizador)
            Finally
                BasesDeDados.TrocaSignIn(anterior)
            End Try
        End Using
    End Sub

End Class
