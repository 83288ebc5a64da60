Imports BriteRix.DAL
Imports BriteRix.DALDTOs

' The canteen-card exports (SIGE3) along the paths Sige3Tests doesn't take: a band mapped in the
' school's configuration, the band kept from the server, an export stopped by its error paths; and
' the licence check when its server can't be reached.
Public Class Sige3ExportacoesTests

    ''' <summary>
    ''' Forces BasesDeDados's shared constructor to run first, at most once, as in Sige336Tests.
    ''' </summary>
    Shared Sub New()
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(BasesDeDados).TypeHandle)
    End Sub

    Private Shared Function Escalao(url As String, nome As String) As Integer
        ' Bands are made through the older Sige3ws client; the server's Value is cast to Integer
        ' and used as the band's ID.
        Return CInt(New Sige3ws.SIGE3WebService With {.Url = url}.SalvarEscalao(New Sige3ws.WSEscalao With {.Nome = nome, .ExternalID = ""}, True).Value)
    End Function

    ' The students on the server once every one has a band (the bands go through Async calls).
    Private Shared Function ComEscalao(url As String) As List(Of Sige3ws.WSUtilizador)
        Dim ws As New Sige3ws.SIGE3WebService With {.Url = url}
        Dim alunos As List(Of Sige3ws.WSUtilizador)
        Dim espera = Stopwatch.StartNew()
        Do
            ' The list is sorted by Processo, so callers can compare it by position.
            alunos = ws.GetAllUtilizador().OrderBy(Function(u) u.Processo).ToList()
        Loop Until alunos.All(Function(u) u.Escalao.ID <> 0) OrElse espera.ElapsedMilliseconds > 10000
        Return alunos
    End Function

    <Fact>
    Public Sub ABandMappedInTheConfigurationReadsBackAndIsSentForOneStudent()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            ' The two enrolments get the band codes "A" and "B"; only "A" is mapped below.
            t.Matriculas(0).EscalaoAse = "A"
            t.Matriculas(0).Save("teste")
            t.Matriculas(1).EscalaoAse = "B"
            t.Matriculas(1).Save("teste")
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    ' Three bands are made on the server, so the mapped one, the regular one and
                    ' an unused one have distinct IDs.
                    Dim especial = Escalao(url, "Especial"), a = Escalao(url, "Escalão A"), normal = Escalao(url, "Normal")
                    Dim s = Sige3Service.getWs(url)
                    ' The saved config maps the code "A" to "Especial" and makes "Normal" the
                    ' regular band.
                    s.GravaEquivalenciaEscaloesSIGE3(1, TurmaDeQuatro.AnoLetivo, New DTOConfigEscalaoSIGE3(0, normal, "Normal", 0, "", 0, "", New List(Of DTOEquivaEscalaoSIGE3) From {New DTOEquivaEscalaoSIGE3(0, especial, "Especial", "A")}), "teste")

                    Dim config = s.DaEquivalenciaEscaloesSIGE3(1, TurmaDeQuatro.AnoLetivo)
                    Assert.Equal(normal, config.PK_EscalaoSIGENormal_Regular)
                    ' "A" is mapped; "B", used and not mapped, waits for a choice.
                    Assert.Equal({("A", especial), ("B", -1)}, config.Lista_Escaloes.Select(Function(e) (e.Nome_EscalaoInovar, e.PK_EscalaoSIGE)))

                    ' Exporting a single student reports 1.
                    Assert.Equal(1, s.CreateUser(url, t.Turma.Pk_Turma, t.Alunos(0).Pk_IdentAluno, 1, TurmaDeQuatro.AnoLetivo, config, True, False, False, False, "teste", "127.0.0.1", Nothing))
                    ' Single also proves that only that student reached the server.
                    Dim ana = ComEscalao(url).Single()
                    ' The student's external ID is the student key, and the mapped code "A" gives
                    ' the "Especial" band.
                    Assert.Equal((CLng(t.Alunos(0).Pk_IdentAluno), especial), (CLng(ana.ExternalID), ana.Escalao.ID))
                    Assert.Equal("A", ana.Turma.Nome)
                End Sub, versao:="3.35.2") ' a 3.35 server: the students are read here through its client
        End Using
    End Sub

    <Fact>
    Public Sub WithoutExportingBandsAStudentKeepsTheBandTheServerGaveHim()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    Dim b = Escalao(url, "Escalão B"), normal = Escalao(url, "Normal")
                    Dim ws As New Sige3ws.SIGE3WebService With {.Url = url}
                    ' The first student is put on the server beforehand with the student key as
                    ' external ID and band B, so the export meets an existing card.
                    Dim id = ws.SalvarUtilzador2(New Sige3ws.WSUtilizador With {.ExternalID = CStr(t.Alunos(0).Pk_IdentAluno), .Nome = "Ana"}).Value
                    ws.SetEscalao(id, b)
                    Dim s = Sige3Service.getWs(url)
                    Dim config As New DTOConfigEscalaoSIGE3(0, normal, "Normal", 0, "", 0, "", New List(Of DTOEquivaEscalaoSIGE3))

                    ' The third argument False leaves bands out of the export; all four students
                    ' are still sent.
                    Assert.Equal(4, s.CreateUsers(url, New TurmaService().DaListaTurmasDisponiveis(1, TurmaDeQuatro.AnoLetivo, 0, False), False, False, 1, TurmaDeQuatro.AnoLetivo, config, False, "teste", "127.0.0.1", Nothing).Item1)

                    ' The existing card keeps band B, and the three cards made by the export get
                    ' the regular band.
                    Assert.Equal({CLng(b), normal, normal, normal}, ComEscalao(url).Select(Function(u) u.Escalao.ID))
                    ' At the year's end every student leaves his class on the server.
                    Assert.True(s.ColocaAlunosSemTurma(url, TurmaDeQuatro.AnoLetivo, "teste", "127.0.0.1"))
                    Assert.All(ws.GetAllUtilizador(), Sub(u) Assert.Null(u.Turma))
                End Sub, versao:="3.35.2") ' likewise
        End Using
    End Sub

    <Fact>
    Public Sub TheStaffExportUpdatesThePersonFoundByNifAndStopsWithoutItsGroupOrServer()
        ' This test works on the server and an unreachable address only, so it opens no database.
        LicencaTests.ComServidor("Sige3Server.exe",
            Sub(url)
                Dim ws = New SIGE3WebServiceConn.Sige3Connection().OpenConnection(url)
                ws.SalvarGrupo(New Sige3ws36.WSUtilizadorGrupo With {.Nome = "Docentes", .Tipo = Sige3ws36.UtilizadorGrupoTipos.professor, .ExternalID = ""}, True)
                ' A person with the same NIF as the exported teacher and an empty external ID is
                ' already on the server.
                ws.SalvarUtilzador2(New Sige3ws36.WSUtilizador With {.Nome = "Ana S.", .NContribuinte = "123456789", .ExternalID = ""})
                Dim ana As New DTOProfessores("Ana Silva", "Ana", "123456789", "ana@escola.pt", 1, 1, "910000000", "11111111", "", "", False)
                Dim servico As New ExpProfessoresSIGEService()

                ' The export called with True returns an empty error list.
                Assert.Empty(servico.ExportacaoDocentesSIGE3({ana}.ToList(), "", url, True, Nothing))
                ' The person found by NIF is updated in place: the name is replaced and the NIF
                ' becomes the external ID, and no second user is made.
                Assert.Equal({("Ana Silva", "123456789")}, ws.GetAllUtilizador().Select(Function(u) (u.Nome, u.ExternalID)))
                ' Staff other than teachers need the staff group, which this server lacks.
                Assert.Equal({"Não existe no SIGE o grupo docente."}, servico.ExportacaoDocentesSIGE3({ana}.ToList(), "", url, False, Nothing))
                ' With that group, a staff member new to the server is created as staff.
                ws.SalvarGrupo(New Sige3ws36.WSUtilizadorGrupo With {.Nome = "Funcionários", .Tipo = Sige3ws36.UtilizadorGrupoTipos.funcionario, .ExternalID = ""}, True)
                Dim rui As New DTOProfessores("Rui Costa", "Rui", "987654321", "rui@escola.pt", 1, 2, "", "22222222", "", "", False)
                ' The second person's NIF is new to the server, so a user is created rather than
                ' updated.
                Assert.Empty(servico.ExportacaoDocentesSIGE3({rui}.ToList(), "", url, False, Nothing))
                Assert.Equal(Sige3ws36.UtilizadorTipos.funcionario, ws.GetUtilizadorParaGalmelioASE(-3, 0, "987654321", "987654321", "").Tipo)
            End Sub)
        ' Outside ComServidor, nothing listens on the free port, so even an empty list returns the
        ' connection error.
        Assert.Equal({"Erro na conexão com o SIGE3."}, New ExpProfessoresSIGEService().ExportacaoDocentesSIGE3(New List(Of DTOProfessores), "", "http://127.0.0.1:" & LicencaTests.PortaLivre() & "/", True, Nothing))
    End Sub

    <Fact>
    Public Sub TheLessonsExportSendsNothingWhileATeacherHasNoNifAndNamesStudentsMissingFromTheServer()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim segunda As New Date(2026, 10, 5)
            ' The teacher has no NIF, which the first export below must refuse.
            Dim prof As New DALIDENT.Professor With {.Nome = "Sem Nif", .Fk_Escola = 1}
            t.Aula(segunda, prof, False) ' with no teacher of its own: the shift's teachers give it
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    Dim ws = New SIGE3WebServiceConn.Sige3Connection().OpenConnection(url)
                    ws.SalvarGrupo(New Sige3ws36.WSUtilizadorGrupo With {.Nome = "Docentes", .Tipo = Sige3ws36.UtilizadorGrupoTipos.professor, .ExternalID = ""}, True)
                    For Each aluno In t.Alunos.Skip(1) ' Ana is not on the server; Bruno follows his class's timetable there
                        ws.SalvarUtilzador2(New Sige3ws36.WSUtilizador With {.ExternalID = CStr(aluno.Pk_IdentAluno), .Nome = aluno.Nome, .HorarioTurma = aluno Is t.Alunos(1)})
                    Next
                    Dim exportacao As New ExportacaoHorariosSige()
                    ' The same export is run twice, before and after the NIF is set.
                    Dim exporta = Function() exportacao.ExportarHorarios_V2({t.Turma.Pk_Turma}.ToList(), TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 14), New Date(2027, 6, 30), segunda, False, False, "teste", "127.0.0.1", Nothing, ws)

                    ' The whole export stops with a message naming the teacher.
                    Assert.Equal("Sem Nif - Não tem o NIF preenchido.", exporta())
                    ' No timetable reaches the server while the export is refused.
                    Assert.Empty(ws.GetAllHorario())
                    ' The same message is also written once to the log, under this error type.
                    Assert.Equal("Sem Nif - Não tem o NIF preenchido.", New LogCollection().Where(Log.Columns.Tipo, "Erro SIGE: ACTUALIZAR HORARIOS TURMAS").Load().Single().Descricao)

                    prof.NumeroContribuinte = "123456789"
                    ' Once the NIF is saved, the export goes ahead.
                    prof.Save("teste")
                    ' A student missing from the server does not stop the export; the result names
                    ' the class and the student, ending in a newline.
                    Assert.Equal("10º A - Não existe Aluno(a) no SIGE Ana." & vbNewLine, exporta())
                    ' Timetables reach the server only for the students it has, in the class's
                    ' order.
                    Assert.Equal(t.Alunos.Skip(1).Select(Function(a) CStr(a.Pk_IdentAluno)), ws.GetAllHorario().Select(Function(h) h.Utilizador.ExternalID))
                    ' The export clears the timetable-follow flag that the setup set on the second
                    ' student's card.
                    Assert.False(ws.GetUtilizadorByExternalID(CStr(t.Alunos(1).Pk_IdentAluno)).HorarioTurma)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AStudentWhoLeftBeforeTheWeekGetsNoLessonsAndOneWhoLeavesAfterItKeepsThem()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim segunda As New Date(2026, 10, 5)
            ' The lesson falls on the Tuesday of the week being exported.
            t.Aula(segunda.AddDays(1), New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Fk_Escola = 1}, True)
            ' Bruno annulled (AM) on 1 October, Carla transferred (TR) on 20 October.
            For Each saida In {(1, 2, New Date(2026, 10, 1)), (2, 3, New Date(2026, 10, 20))}
                ' The student index, situation key and situation date come from each tuple; each
                ' row is saved.
                t.Linhas(saida.Item1).Fk_SituacaoMatricula = saida.Item2
                t.Linhas(saida.Item1).DataSituacao = saida.Item3
                t.Linhas(saida.Item1).Save("teste")
            Next
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    Dim ws = t.ServidorSige3(url)

                    ' An empty result: students who have left do not make the export fail.
                    Assert.Equal("", New ExportacaoHorariosSige().ExportarHorarios_V2({t.Turma.Pk_Turma}.ToList(), TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 14), New Date(2027, 6, 30), segunda, False, False, "teste", "127.0.0.1", Nothing, ws))

                    ' Student 1, who left before the week, gets no lessons; student 2, who leaves
                    ' after it, keeps them. The ExternalIDs are sorted as integers.
                    Assert.Equal({0, 2, 3}.Select(Function(i) CStr(t.Alunos(i).Pk_IdentAluno)), ws.GetAllHorario().Select(Function(h) h.Utilizador.ExternalID).OrderBy(Function(x) CInt(x)))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WhenTheLicenceServerCantBeReachedNothingIsSavedAndTheErrorIsLogged()
        Using bd = BasesDeDados.Actualizadas()
            ' Called with 3, the same value later passed to SetLicenseToBDByWebService.
            Call New ActualizacaoService().VerificaExisteCampoVersaoTabelaLicencWeb(3)
            Dim web As New LicenseWebService()
            ' Nothing listens at App.config's LicenseWeb.ServiceUrls outside LicencaTests' own run.
            web.SetLicenseToBDByWebService(bd.Pasta, 1, GalmelioMais.Core.Shared.AppItem.Galmelio, 3)
            ' No licence data was saved for this call.
            Assert.False(web.VerificaTabelaLicencaTemDados(1, "3"))
            ' The failure is written to LogErros.txt in bd.Pasta and names
            ' GetLicenseFromWebService.
            Assert.Contains("GetLicenseFromWebService", IO.File.ReadAllText(IO.Path.Combine(bd.Pasta, "LogErros.txt")))
        End Using
    End Sub

End Class
