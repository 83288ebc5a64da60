Imports BriteRix.DAL
Imports BriteRix.DALDTOs

' The SIGE3 export, against the SIGE3 stand-in of stubs/Sige3Server, started on a free
' port of 127.0.0.1 for each test and stopped after it.
Public Class Sige3Tests

    ' Under Mono a SOAP client, like System.Web's configuration, swaps the process's configuration:
    ' BasesDeDados's start lets that happen once and keeps the test host's .config.
    Shared Sub New()
        ' RunClassConstructor makes BasesDeDados's shared constructor run when this class starts,
        ' before any test here builds a SOAP proxy, so its start is the first to touch the
        ' process's configuration.
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(BasesDeDados).TypeHandle)
    End Sub

    ''' <summary>
    ''' Saves a band on the server at url through the older proxy and returns the key that the
    ''' server gave it, read from the result's Value. The test uses these keys to check which band
    ''' each student ends up with.
    ''' </summary>
    Private Shared Function Salva(url As String, escalao As Sige3ws.WSEscalao) As Long
        Return New Sige3ws.SIGE3WebService With {.Url = url}.SalvarEscalao(escalao, True).Value
    End Function

    ''' <summary>
    ''' Three students carry bands A, B and blank, and the fourth has none. The expected bands at
    ''' the end are {a, b, normal, normal}, so both the blank band and the missing one fall to the
    ''' default band.
    ''' </summary>
    <Fact>
    Public Sub OsAlunosDeUmaTurmaChegamAoSige3ComTurmaEEscalao()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            For i = 0 To 2 ' bands A, B and blank; the fourth student has none
                ' The inline array is indexed by i, so enrolments 0, 1 and 2 get "A", "B" and ""
                ' in turn. Each one is saved so that CreateUsers reads the band from the database.
                turma.Matriculas(i).EscalaoAse = {"A", "B", ""}(i)
                turma.Matriculas(i).Save("teste")
            Next
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    ' The bands are created on the server before the export so that their keys are
                    ' known for the final assertion.
                    Dim a = Salva(url, New Sige3ws.WSEscalao With {.Nome = "Escalão A", .ExternalID = ""})
                    Dim b = Salva(url, New Sige3ws.WSEscalao With {.Nome = "Escalão B", .ExternalID = ""})
                    Dim normal = Salva(url, New Sige3ws.WSEscalao With {.Nome = "Normal", .ExternalID = ""})
                    Dim servico = Sige3Service.getWs(url)
                    ' The equivalence settings for school 1 and the year are saved with the key of
                    ' "Normal" as the default and an empty list of equivalences. Students whose
                    ' band maps to nothing take that default.
                    servico.GravaEquivalenciaEscaloesSIGE3(1, TurmaDeQuatro.AnoLetivo, New DTOConfigEscalaoSIGE3(0, CInt(normal), "Normal", 0, "", 0, "", New List(Of DTOEquivaEscalaoSIGE3)), "teste")
                    Dim turmas = New TurmaService().DaListaTurmasDisponiveis(1, TurmaDeQuatro.AnoLetivo, 0, False)

                    ' The equivalences are read back from the database rather than built here, so
                    ' the saved settings are what CreateUsers uses. Item1 of its result is the
                    ' number of students sent.
                    Dim enviados = servico.CreateUsers(url, turmas, True, False, 1, TurmaDeQuatro.AnoLetivo, servico.DaEquivalenciaEscaloesSIGE3(1, TurmaDeQuatro.AnoLetivo), False, "teste", "127.0.0.1", Nothing)

                    Assert.Equal(4, enviados.Item1)
                    Dim ws As New Sige3ws.SIGE3WebService With {.Url = url}
                    ' The bands go through the proxy's Async calls, which CreateUsers does not wait for.
                    Dim alunos As List(Of Sige3ws.WSUtilizador)
                    ' The loop polls for up to 10 s until every student has a band ID other than
                    ' 0. On timeout it stops, so the assertions below fail on the unset bands
                    ' instead of the test hanging.
                    Dim espera = Stopwatch.StartNew()
                    Do
                        alunos = ws.GetAllUtilizador().OrderBy(Function(u) u.Processo).ToList()
                    Loop Until alunos.All(Function(u) u.Escalao.ID <> 0) OrElse espera.ElapsedMilliseconds > 10000
                    ' Processo carries the NumeroProcesso values 100 to 103 that TurmaDeQuatro
                    ' gives its students, in class order.
                    Assert.Equal({100L, 101L, 102L, 103L}, alunos.Select(Function(u) u.Processo))
                    Assert.Equal(turma.Alunos.Select(Function(x) CStr(x.Pk_IdentAluno)), alunos.Select(Function(u) u.ExternalID))
                    Assert.All(alunos, Sub(u) Assert.Equal("A", u.Turma.Nome))
                    Assert.All(alunos, Sub(u) Assert.Equal("10", u.Turma.Ano.Nome))
                    Assert.Equal({a, b, normal, normal}, alunos.Select(Function(u) CLng(u.Escalao.ID)))
                    ' All four students were sent under one class, so the server holds a single
                    ' class.
                    Assert.Single(ws.GetAllTurma())
                End Sub, versao:="3.35.2") ' a 3.35 server: the students are read here through its client
        End Using
    End Sub

    ''' <summary>
    ''' The export sends the teachers with a tax number and reports each one without it as a line of
    ''' text, without sending it.
    ''' </summary>
    <Fact>
    Public Sub AExportacaoDeDocentesChegaAoSige3NoGrupoDosProfessores()
        LicencaTests.ComServidor("Sige3Server.exe",
            Sub(url)
                Dim ws = New SIGE3WebServiceConn.Sige3Connection().OpenConnection(url)
                ' The teachers' group is created before the export.
                ws.SalvarGrupo(New Sige3ws36.WSUtilizadorGrupo With {.Nome = "Docentes", .Tipo = Sige3ws36.UtilizadorGrupoTipos.professor, .ExternalID = ""}, True)
                Dim docentes As New List(Of DTOProfessores) From {
                    New DTOProfessores("Ana Silva", "Ana", "123456789", "ana@escola.pt", 1, 1, "910000000", "11111111", "", "", False),
                    New DTOProfessores("Sem Nif", "Sem", "", "", 1, 2, "", "", "", "", False)}

                Dim erros = New ExpProfessoresSIGEService().ExportacaoDocentesSIGE3(docentes, "", url, True, Nothing)

                Assert.Equal({"Sem Nif - Não tem o NIF preenchido."}, erros)
                ' The teacher is looked up by tax number. ExternalID is checked to be that same
                ' number.
                Dim ana = ws.GetUtilizadorParaGalmelioASE(-3, 0, "123456789", "123456789", "")
                Assert.Equal("Ana Silva", ana.Nome)
                Assert.Equal("123456789", ana.ExternalID)
                ' Only the teacher with a tax number reached the server.
                Assert.Single(ws.GetAllUtilizador())
            End Sub)
    End Sub

    <Fact>
    Public Sub AExportacaoDeHorariosChegaAoSige3ParaCadaAluno()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim segunda As New Date(2026, 10, 5)
            ' With daAula True the teacher is put on the lesson itself, not only on the class's
            ' shift.
            turma.Aula(segunda, New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Fk_Escola = 1}, True)
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    ' ServidorSige3 creates the teachers' group and one user per student, with
                    ' ExternalID set to the student's key. This is how the exported schedules are
                    ' matched to users.
                    Dim ws = turma.ServidorSige3(url)

                    ' The export covers the whole school year and takes segunda as its week. It
                    ' returns "" when nothing failed.
                    Dim erros = New ExportacaoHorariosSige().ExportarHorarios_V2({turma.Turma.Pk_Turma}.ToList(), TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 14), New Date(2027, 6, 30), segunda, False, False, "teste", "127.0.0.1", Nothing, ws)

                    Assert.Equal("", erros)
                    Dim horarios = ws.GetAllHorario()
                    ' There is one schedule per student of the class, in class order, for the
                    ' single lesson that Aula made.
                    Assert.Equal(turma.Alunos.Select(Function(x) CStr(x.Pk_IdentAluno)), horarios.Select(Function(h) h.Utilizador.ExternalID))
                    Assert.All(horarios, Sub(h) Assert.Equal("PSI", h.Disciplina.Sigla))
                    ' The start time is the 08:30 of the slot that Aula saves.
                    Assert.All(horarios, Sub(h) Assert.Equal(New TimeSpan(8, 30, 0), h.HoraInicio.TimeOfDay))
                    Assert.NotNull(ws.GetUtilizadorParaGalmelioASE(-3, 0, "123456789", "123456789", "")) ' the teacher went first
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ALigacaoAoSige3RespondeSimComOServidorENaoSemEle()
        LicencaTests.ComServidor("Sige3Server.exe",
            Sub(url)
                Dim servico = Sige3Service.getWs(url)
                ' getWs chooses the proxy class from the server it reaches: Sige3Service_36 for
                ' this server, and Sige3Service for one started as 3.35.2 below.
                Assert.IsType(Of Sige3Service_36)(servico)
                Assert.True(servico.VerificaLigacaoWebServiceSigeOK(New SIGE3WebServiceConn.Sige3Connection().OpenConnection(url)))
                Assert.True(New Sige3Service().VerificaLigacaoWebServiceSigeOK(url))
            End Sub)
        ' A free port has nothing listening on it, so the check returns False rather than
        ' throwing.
        Assert.False(New Sige3Service().VerificaLigacaoWebServiceSigeOK("http://127.0.0.1:" & LicencaTests.PortaLivre() & "/"))
        LicencaTests.ComServidor("Sige3Server.exe", Sub(url) Assert.IsType(Of Sige3Service)(Sige3Service.getWs(url)), versao:="3.35.2")
    End Sub

End Class
