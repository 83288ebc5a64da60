' Pushes students and their classes from the local school database into a remote SIGE3 web service
' and stores how local ASE scale names map to SIGE3 scales. getWs asks the server for its database
' version and returns this class or Sige3Service_36; that subclass overrides the two Overridable
' user read/save methods. CreateUsers and CreateUser first fill the per-instance caches of SIGE3
' years, classes and scales. They then find or create the SIGE3 year and class, save each student,
' and add group, scale and class links. DaEscalaoSige resolves scale names against the cached
' scale list, using the mapping that DaEquivalenciaEscaloesSIGE3 reads and
' GravaEquivalenciaEscaloesSIGE3 writes.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports BriteRix.Sige3ws
Imports BriteRix.DALDTOs
Imports BriteRix.DAL
Imports SubSonic


Namespace DAL

    Public Class Sige3Service
        Implements ISige3Service
        ''' <summary>
        ''' Picks the implementation by asking the server at url for its version, so each call makes
        ''' one web request before any work is done.
        ''' </summary>
        Shared Function getWs(url As String) As ISige3Service

            If (CheckVersaoSige3_36(url)) Then
                Return New Sige3Service_36()
            Else
                Return New Sige3Service()
            End If

        End Function

        Private Shared Function CheckVersaoSige3_36(url As String) As Boolean
            Dim webService As New Sige3ws.SIGE3WebService()
            webService.Url = url

            Dim Versao As String = webService.GetDatabaseVersion()

            ' InStr returns 0 when ".35." is absent, so any version string without ".35."
            ' (compared case-insensitively) selects the 3.36 implementation, and only a version
            ' containing ".35." keeps this class.
            Return (InStr(Versao, ".35.", vbTextCompare) = 0)

        End Function

        ''' <summary>
        ''' Walks the server's cycles in the order they were returned and gives the first ID found
        ''' in ListaIDs. For example, cycles 2, 105, 5 with list {5, 105, 501} give 105. It returns
        ''' 0 when none match.
        ''' </summary>
        Private Function GetCicloSige(WSCiclo() As WSCiclo, ListaIDs As List(Of Integer)) As Integer
            Dim Ciclo As WSCiclo
            For Each Ciclo In WSCiclo
                If (ListaIDs.Contains(Ciclo.ID)) Then
                    Return Ciclo.ID
                End If
            Next

            Return 0

        End Function

        ''' <summary>
        ''' Per-instance caches of the server's years, classes and scales, filled at the start of
        ''' CreateUsers and CreateUser. DaAnoSige and DaTurmaSige replace them after creating a
        ''' record, and DaEscalaoSige reads EscaloesSige, so it must only run after that list is
        ''' loaded.
        ''' </summary>
        Private AnosSige As List(Of WSAno)
        Private TurmasSige As List(Of WSTurma)
        Private EscaloesSige As List(Of WSEscalao)

        ''' <summary>
        ''' Copies the server's array of years into a new List so the cache can be searched and
        ''' reassigned.
        ''' </summary>
        Private Function DaListaAnosSige(ws As SIGE3WebService) As List(Of WSAno)
            Dim ListaAnosSige As New List(Of WSAno)
            For Each Ano As WSAno In ws.GetAllAno()
                ListaAnosSige.Add(Ano)
            Next

            Return ListaAnosSige
        End Function

        Private Function DaListaTurmasSige(ws As SIGE3WebService) As List(Of WSTurma)
            Dim ListaTurmasSige As New List(Of WSTurma)
            For Each turma As WSTurma In ws.GetAllTurma
                ListaTurmasSige.Add(turma)
            Next

            Return ListaTurmasSige
        End Function

        ''' <summary>
        ''' Builds its own proxy from url rather than reusing the caller's, so it can also be called
        ''' from outside with only an address.
        ''' </summary>
        Public Function DaListaEscaloesSige(url As String) As List(Of WSEscalao)

            Dim webService As New Sige3ws.SIGE3WebService()
            webService.Url = url

            Dim ListaEscaloesSige As New List(Of WSEscalao)
            For Each Escalao As WSEscalao In webService.GetAllEscalao
                ListaEscaloesSige.Add(Escalao)
            Next

            Return ListaEscaloesSige
        End Function

        ''' <summary>
        ''' Finds a year by exact, case-sensitive name in the given list; when none matches it saves
        ''' a new year and then searches again, because the save result alone is not used to build
        ''' the returned object.
        ''' </summary>
        Private Function DaAnoSige(ws As SIGE3WebService, ListaAnosSige As List(Of WSAno), Ano As String) As WSAno

            For Each A As WSAno In ListaAnosSige
                If (A.Nome = Ano) Then Return A
            Next

            Dim NovoAno As New WSAno
            With NovoAno
                .ExternalID = ""
                .Nome = Ano
            End With
            Dim NovoID As ResultOfInt64 = ws.SalvarAno(NovoAno, True)

            ' Refreshes the shared cache so later calls, which pass AnosSige in, see the new year
            ' and do not create it twice.
            AnosSige = DaListaAnosSige(ws)
            For Each A As WSAno In AnosSige
                If (A.Nome = Ano) Then Return A

            Next
            ' Reached only when the reloaded list still has no year with that name; the locally
            ' built object is returned, whose ID was never filled from the server.
            Return NovoAno
        End Function
        ''' <summary>
        ''' A class matches only when year ID, name, cycle ID and regime ID are all equal. The same
        ''' name under another year or regime creates a separate SIGE3 class.
        ''' </summary>
        Private Function DaTurmaSige(ws As SIGE3WebService, ListaTurmasSige As List(Of WSTurma), Ano As WSAno, Turma As String, Ciclo As Integer, Regime As WSRegimeEnsino) As WSTurma

            For Each Tur In ListaTurmasSige
                ' And (not AndAlso) evaluates all four comparisons for every cached class.
                If (Tur.Ano.ID = Ano.ID And
                    Tur.Nome = Turma And
                    Tur.Ciclo.ID = Ciclo And
                    Tur.Regime.ID = Regime.ID) Then

                    Return Tur
                End If
            Next

            Dim NovaTurma As New WSTurma
            With NovaTurma
                ' The cycle is read from the server by ID, so Ciclo must be an ID that exists
                ' there, as returned by GetCicloSige.
                .Ciclo = ws.GetCiclo(Ciclo)
                .ExternalID = ""
                .Ano = Ano
                .Nome = Turma
                .Regime = Regime
            End With
            Dim NovoID As ResultOfInt64 = ws.SalvarTurma(NovaTurma, True)

            ' Reloading the cache means the next student of the same class finds this class
            ' instead of creating it again.
            TurmasSige = DaListaTurmasSige(ws)

            ' The returned class is the server's copy read by the new ID, so its ID is the one to
            ' use for UtilizadorAdicionarTurma.
            Return ws.GetTurma(NovoID.Value)
        End Function

        ''' <summary>
        ''' A student's card, read by external ID (Nothing when there is none) and saved: the
        ''' operations whose record differs on 3.36 servers, where Sige3Service_36 sends them
        ''' through the Sige3ws36 contract.
        ''' </summary>
        Protected Overridable Function DaUtilizadorSige(ws As SIGE3WebService, ExternalID As String) As Object
            Return ws.GetUtilizadorByExternalID(ExternalID)
        End Function

        ''' <summary>
        ''' The base version sends only the user record; MT is passed so an override can add
        ''' enrolment data to the save.
        ''' </summary>
        Protected Overridable Function GravaUtilizadorSige(ws As SIGE3WebService, Utilizador As WSUtilizador, MT As Matricula) As ResultOfInt64
            Return ws.SalvarUtilzador2(Utilizador)
        End Function

        ''' <summary>
        ''' Sends every student of every class in ListaT and returns the count sent with an empty
        ''' message. A student is counted only when a matching identity record is found, and the log
        ''' entry is written once per class, even if no student was sent.
        ''' </summary>
        Public Function CreateUsers(url As String, ListaT As List(Of DTOTurmas), ExportarEscaloesSase As Boolean, ExportarAutorizacaoSaida As Boolean, IDEscola As Integer, AnoLectivo As Integer, DTOEquivEsc As DTOConfigEscalaoSIGE3, AtualizarFoto As Boolean, Utilizador As String, EnderecoIP As String, PBar As GalmelioMais.Core.[Shared].ProgressReporter) As Tuple(Of Integer, String) Implements ISige3Service.CreateUsers

            Dim TurmaService As New TurmaService
            Dim UtilService As New UtilService

            Dim webService As New Sige3ws.SIGE3WebService()
            webService.Url = url

            Dim Utilizador1Existe As Boolean = False
            Try
                ' Probe read with the integer 1 (converted to the string "1") as external ID: any
                ' exception leaves the flag False, and that disables the later read that keeps a
                ' student's existing server scale.
                Dim Existe1 As Object = DaUtilizadorSige(webService, 1)
                Utilizador1Existe = True
            Catch ex As Exception

            End Try

            AnosSige = DaListaAnosSige(webService)
            TurmasSige = DaListaTurmasSige(webService)
            EscaloesSige = DaListaEscaloesSige(url)

            Dim Ciclos() As Sige3ws.WSCiclo = webService.GetAllCiclo()
            ' Two candidate cycle sets are looked up on the server. For example, if it has 105 and
            ' 6, CicloSige is 105 and CicloSigeVelho is 6.
            Dim CicloSige As Integer = GetCicloSige(Ciclos, New Integer() {5, 105, 501}.ToList)
            Dim CicloSigeVelho As Integer = GetCicloSige(Ciclos, New Integer() {6, 106, 601}.ToList)

            Dim AlunosEnviados As Integer = 0

            Dim RegimeTurmaProfissional As New Sige3ws.WSRegimeEnsino
            ' Every class created by this run uses this one regime, whatever the local class is.
            RegimeTurmaProfissional = DaRegimeTurmaProfissional(webService)

            For Each Turma As DTOTurmas In ListaT

                Dim TurmaSige As New WSTurma
                Dim AnoSige As New WSAno

                Dim Ciclo1 As Integer = CicloSige
                ' The second set wins whenever the server has any of its IDs. In the example above
                ' Ciclo1 is 6, and it is 105 only when none of 6, 106, 601 exist.
                If (CicloSigeVelho <> 0) Then Ciclo1 = CicloSigeVelho

                Dim newTurma As New Turma(Turma.PK_Turma)

                Dim AlunosDT As List(Of DTOListaAlunosDirectorTurma) = TurmaService.DaListaAlunosTurma(Turma.PK_Turma)
                Dim ListaIDsAlunos As New List(Of Integer)
                ' Distinct IDs give one batched identity query per class instead of one query per
                ' student.
                ListaIDsAlunos = (From XX In AlunosDT Select XX.FK_Aluno).Distinct().ToList

                Dim ListaIdentificacoes As List(Of DALIDENT.IdentAluno) = DaListaIdentificacoes(ListaIDsAlunos)

                ' Only years 10, 11 and 12 are mapped. For any other year AnoSige stays the empty
                ' new WSAno, and its ID is what DaTurmaSige matches and saves.
                Select Case newTurma.Fk_Ano
                    Case Ano._10ºAno
                        AnoSige = DaAnoSige(webService, AnosSige, "10")
                    Case Ano._11ºAno
                        AnoSige = DaAnoSige(webService, AnosSige, "11")
                    Case Ano._12ºAno
                        AnoSige = DaAnoSige(webService, AnosSige, "12")
                End Select

                For Each Al In AlunosDT

                    Dim Alunosige As New WSUtilizador
                    Dim AlunoEDIT As DALIDENT.IdentAluno = Nothing
                    ' Rows with FK_Aluno 0, or whose identity was not returned by the batch query,
                    ' leave AlunoEDIT Nothing and the student is skipped without being counted.
                    If (Al.FK_Aluno <> 0) Then AlunoEDIT = ListaIdentificacoes.Find(Function(V) V.Pk_IdentAluno = Al.FK_Aluno)

                    If (AlunoEDIT IsNot Nothing) Then

                        ' Entrada no SIGE3 só da turma de Origem WSTurma
                        Dim NomeTurma As String = Turma.Nome_Turma
                        ' With an empty class name TurmaSige stays the empty new WSTurma, and its
                        ' ID is what gets passed to UtilizadorAdicionarTurma below.
                        If (NomeTurma <> "") Then
                            TurmaSige = DaTurmaSige(webService, TurmasSige, AnoSige, NomeTurma, Ciclo1, RegimeTurmaProfissional)
                        End If

                        Dim Numero As Integer = AlunoEDIT.NumeroProcesso

                        With Alunosige
                            If (AlunoEDIT.NascimentoHasValue) Then .DataNascimento = AlunoEDIT.Nascimento

                            .Nome = AlunoEDIT.Nome
                            .Processo = Numero

                            If (AlunoEDIT.NFiscalHasValue) Then .NContribuinte = AlunoEDIT.NFiscal

                            ' Only an exact "M" gives True; any other value, including lowercase
                            ' or empty, sends False.
                            .Sexo = (AlunoEDIT.Sexo = "M")

                            ' Line breaks in the address become spaces so the SIGE3 address is a
                            ' single line.
                            .Morada = Replace(AlunoEDIT.Residencia, vbNewLine, " ")

                            Dim MT As New Matricula(Al.IDMatricula)
                            ' Exit permissions are copied only for an existing enrolment and only
                            ' where a value is stored; the single lunch permission is applied to
                            ' all seven weekdays.
                            If (Not MT.IsNew) Then
                                If (MT.AutorizaSairLivreHasValue) Then .SaidaLivre = MT.AutorizaSairLivre
                                If (MT.AutorizaSairTempoHasValue) Then .SaidaUltimoTempo = MT.AutorizaSairTempo
                                If (MT.AutorizaSairAlmocoHasValue) Then
                                    .PodeSairHoraAlmocoDom = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoQua = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoQui = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoSab = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoSeg = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoSex = MT.AutorizaSairAlmoco
                                    .PodeSairHoraAlmocoTer = MT.AutorizaSairAlmoco
                                End If
                            End If

                            Dim ExternalID As String = AlunoEDIT.Pk_IdentAluno
                            .ExternalID = ExternalID

                            '280417 altera para nao sair se escalao nao exportar escaloes SIGE
                            Dim IDEscalaoSige As Integer = 0
                            ' When scales are not exported, the server's current scale for this
                            ' student is read before the save, so IDEscalaoSige holds the value
                            ' from before this export. If the student is not found it stays 0 and
                            ' the default normal scale is used later.
                            If (Not ExportarEscaloesSase And Utilizador1Existe) Then
                                Dim AlunoSige3 As Object = DaUtilizadorSige(webService, ExternalID)
                                If (AlunoSige3 IsNot Nothing) Then IDEscalaoSige = AlunoSige3.Escalao.ID
                            End If

                            ' Entrada no SIGE3 WSUtilizador
                            Dim ResultadoID As ResultOfInt64 = GravaUtilizadorSige(webService, Alunosige, MT)

                            ' The Async proxy call returns without waiting for the server, so a
                            ' failure here does not stop the loop.
                            ' Each Async call gets its own state object: the proxy refuses a call while another
                            ' with the same state (none counts as one) is outstanding.
                            webService.AddGroupToUserAsync(ResultadoID.Value, 1, New Object)

                            ' A DBNull scale leaves the ID at 0 so the default below applies; a
                            ' blank one goes straight to the configured normal scale; any other
                            ' name goes through DaEscalaoSige.
                            If (ExportarEscaloesSase) Then
                                If (MT.EscalaoAse IsNot DBNull.Value) Then
                                    If (Trim(MT.EscalaoAse) = "") Then
                                        IDEscalaoSige = DTOEquivEsc.PK_EscalaoSIGENormal_Regular
                                    Else
                                        IDEscalaoSige = DaEscalaoSige(webService, MT.EscalaoAse, DTOEquivEsc).ID
                                    End If
                                End If

                            End If

                            '280417 altera para ficar invalidado
                            If (IDEscalaoSige = 0) Then IDEscalaoSige = DTOEquivEsc.PK_EscalaoSIGENormal_Regular
                            ' The default can itself be 0 when no normal scale is configured, and
                            ' then no scale call is made; it is also skipped when the save
                            ' returned ID 0.
                            If (IDEscalaoSige <> 0 And ResultadoID.Value <> 0) Then
                                webService.SetEscalaoAsync(ResultadoID.Value, IDEscalaoSige, New Object)
                            End If

                            ' Synchronous call, so unlike the two Async calls above, a server
                            ' error here throws and ends the whole export.
                            webService.UtilizadorAdicionarTurma(ResultadoID.Value, TurmaSige.[ID])

                            AlunosEnviados += 1

                        End With
                    End If
                Next
                ' One log row per class, tagged with the class key and its school year.
                UtilService.GravaLOGSige(Turma.PK_Turma, newTurma.AnoLectivo, "ACTUALIZAR ALUNOS E TURMAS", Utilizador, EnderecoIP)

            Next

            ' The message part of the tuple is always empty here.
            Return Tuple.Create(AlunosEnviados, "")

        End Function

        ''' <summary>
        ''' Same steps as CreateUsers for one student. It takes the class name from the Turma
        ''' record, finds the enrolment through MatriculaService and always sets the scale from the
        ''' enrolment, whatever ExportarEscaloesSase is. It returns 1 when the student was sent and
        ''' 0 otherwise.
        ''' </summary>
        Public Function CreateUser(url As String, PKTurma As Integer, PKAluno As Integer, IDEscola As Integer, AnoLectivo As Integer, DTOEquivEsc As DTOConfigEscalaoSIGE3, ExportarEscaloesSase As Boolean, ExportarAutorizacaoSaida As Boolean, AtualizarFoto As Boolean, ExportaHorarioAluno As Boolean, Utilizador As String, EnderecoIP As String, PBar As GalmelioMais.Core.[Shared].ProgressReporter) As Integer Implements ISige3Service.CreateUser
            Dim TurmaService As New TurmaService
            Dim UtilService As New UtilService
            Dim ServicoMatricula As New MatriculaService

            Dim webService As New Sige3ws.SIGE3WebService()
            webService.Url = url

            AnosSige = DaListaAnosSige(webService)
            TurmasSige = DaListaTurmasSige(webService)
            EscaloesSige = DaListaEscaloesSige(url)

            Dim Ciclos() As Sige3ws.WSCiclo = webService.GetAllCiclo()
            Dim CicloSige As Integer = GetCicloSige(Ciclos, New Integer() {5, 105, 501}.ToList)
            Dim CicloSigeVelho As Integer = GetCicloSige(Ciclos, New Integer() {6, 106, 601}.ToList)

            Dim AlunosEnviados As Integer = 0

            ' Enrolment is looked up by student and class pair rather than from the class list
            ' row.
            Dim IDMatricula = ServicoMatricula.DaIDMatriculaAluno(PKAluno, PKTurma)

            ' Entrada no SIGE3 dos Áluno

            Dim RegimeTurmaProfissional As New Sige3ws.WSRegimeEnsino
            RegimeTurmaProfissional = DaRegimeTurmaProfissional(webService)

            Dim TurmaSige As New WSTurma
            Dim AnoSige As New WSAno

            Dim Ciclo1 As Integer = CicloSige
            If (CicloSigeVelho <> 0) Then Ciclo1 = CicloSigeVelho

            Dim newTurma As New Turma(PKTurma)

            Dim AlunosDT As List(Of DTOListaAlunosDirectorTurma) = TurmaService.DaListaAlunosTurma(PKTurma)
            Dim ListaIDsAlunos As New List(Of Integer)
            ListaIDsAlunos = (From XX In AlunosDT Select XX.FK_Aluno).Distinct().ToList

            Dim ListaIdentificacoes As List(Of DALIDENT.IdentAluno) = DaListaIdentificacoes(ListaIDsAlunos)

            Select Case newTurma.Fk_Ano
                Case Ano._10ºAno
                    AnoSige = DaAnoSige(webService, AnosSige, "10")
                Case Ano._11ºAno
                    AnoSige = DaAnoSige(webService, AnosSige, "11")
                Case Ano._12ºAno
                    AnoSige = DaAnoSige(webService, AnosSige, "12")
            End Select

            Dim Alunosige As New WSUtilizador
            Dim AlunoEDIT As DALIDENT.IdentAluno = Nothing
            ' The student must belong to the class: identities are fetched only for the class's
            ' student list, so a PKAluno outside it leaves AlunoEDIT Nothing and 0 is returned.
            If (PKAluno <> 0) Then AlunoEDIT = ListaIdentificacoes.Find(Function(V) V.Pk_IdentAluno = PKAluno)


            If (AlunoEDIT IsNot Nothing) Then

                ' Entrada no SIGE3 só da turma de Origem WSTurma
                Dim td As New Turma(PKTurma)
                ' Designacao is read here, while CreateUsers uses the DTO's Nome_Turma; the two
                ' can give different SIGE3 class names.
                Dim NomeTurma As String = td.Designacao

                If (NomeTurma <> "") Then
                    TurmaSige = DaTurmaSige(webService, TurmasSige, AnoSige, NomeTurma, Ciclo1, RegimeTurmaProfissional)
                End If

                Dim Numero As Integer = AlunoEDIT.NumeroProcesso

                With Alunosige
                    If (AlunoEDIT.NascimentoHasValue) Then .DataNascimento = AlunoEDIT.Nascimento

                    .Nome = AlunoEDIT.Nome
                    .Processo = Numero

                    If (AlunoEDIT.NFiscalHasValue) Then .NContribuinte = AlunoEDIT.NFiscal

                    .Sexo = (AlunoEDIT.Sexo = "M")

                    .Morada = Replace(AlunoEDIT.Residencia, vbNewLine, " ")

                    Dim MT As New Matricula(IDMatricula)
                    If (Not MT.IsNew) Then
                        If (MT.AutorizaSairLivreHasValue) Then .SaidaLivre = MT.AutorizaSairLivre
                        If (MT.AutorizaSairTempoHasValue) Then .SaidaUltimoTempo = MT.AutorizaSairTempo
                        If (MT.AutorizaSairAlmocoHasValue) Then
                            .PodeSairHoraAlmocoDom = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoQua = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoQui = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoSab = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoSeg = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoSex = MT.AutorizaSairAlmoco
                            .PodeSairHoraAlmocoTer = MT.AutorizaSairAlmoco
                        End If
                    End If

                    .ExternalID = AlunoEDIT.Pk_IdentAluno


                    ' Entrada no SIGE3 WSUtilizador
                    Dim ResultadoID As ResultOfInt64 = GravaUtilizadorSige(webService, Alunosige, MT)
                    webService.AddGroupToUserAsync(ResultadoID.Value, 1, New Object)


                    Dim IDEscalaoSige As Integer = 0

                    ' Scale rules as in CreateUsers: DBNull leaves 0, blank gives the configured
                    ' normal scale, any other value is resolved through DaEscalaoSige.
                    If (MT.EscalaoAse IsNot DBNull.Value) Then
                        If (Trim(MT.EscalaoAse) = "") Then
                            IDEscalaoSige = DTOEquivEsc.PK_EscalaoSIGENormal_Regular
                        Else
                            IDEscalaoSige = DaEscalaoSige(webService, MT.EscalaoAse, DTOEquivEsc).ID
                        End If
                    End If

                    '280417 altera para ficar invalidado
                    If (IDEscalaoSige = 0) Then IDEscalaoSige = DTOEquivEsc.PK_EscalaoSIGENormal_Regular
                    If (IDEscalaoSige <> 0 And ResultadoID.Value <> 0) Then
                        webService.SetEscalaoAsync(ResultadoID.Value, IDEscalaoSige, New Object)
                    End If

                    webService.UtilizadorAdicionarTurma(ResultadoID.Value, TurmaSige.[ID])

                    AlunosEnviados += 1
                    ' Logged only for a student actually sent, unlike CreateUsers, which logs per
                    ' class.
                    UtilService.GravaLOGSige(PKTurma, newTurma.AnoLectivo, "ACTUALIZAR ALUNO", Utilizador, EnderecoIP)


                End With

            End If
            ' Either 0 or 1.
            Return AlunosEnviados
        End Function

        ''' <summary>
        ''' Esta funcao coloca todos os utilizadores sem turma a seleccionar
        ''' </summary>
        ''' <param name="url"></param>
        ''' <param name="AnoLectivo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ColocaAlunosSemTurma(url As String, AnoLectivo As Integer, Utilizador As String, EnderecoIP As String) As Boolean Implements ISige3Service.ColocaAlunosSemTurma
            Dim UtilService As New UtilService
            Dim webService As New Sige3ws.SIGE3WebService()
            webService.Url = url

            ' The log row (class 0) is written only when the server reports success, and the
            ' server's answer is returned unchanged.
            If (webService.PassarTodasParaSemTurma) Then
                UtilService.GravaLOGSige(0, AnoLectivo, "ANULAR TURMAS", Utilizador, EnderecoIP)
                Return True
            Else
                Return False
            End If

        End Function

        Public Function VerificaLigacaoWebServiceSigeOK(url As String) As Boolean
            Dim webService As New Sige3ws.SIGE3WebService()

            ' Setting the URL and a GetAllAno call both sit inside the Try, so any exception,
            ' including a bad address, gives False.
            Try
                webService.Url = url
                webService.GetAllAno()
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Interface form: takes the address from a 3.36 client and tests it with the older proxy
        ''' through the overload above.
        ''' </summary>
        Public Function VerificaLigacaoWebServiceSigeOK(ws As Sige3ws36.SIGE3WebServiceSoapClient) As Boolean Implements ISige3Service.VerificaLigacaoWebServiceSigeOK
            Return VerificaLigacaoWebServiceSigeOK(ws.Endpoint.Address.Uri.ToString())
        End Function

        ''' <summary>
        ''' Returns the regime named "PROFISSIONAL" after trimming and uppercasing. If there is none
        ''' it returns the first regime, and if the server has none it returns an empty new
        ''' WSRegimeEnsino.
        ''' </summary>
        Private Function DaRegimeTurmaProfissional(ws As SIGE3WebService) As WSRegimeEnsino
            Dim RegimeTurmaProfissional As New WSRegimeEnsino
            For Each Regime As WSRegimeEnsino In ws.GetAllRegimeEnsino
                If (UCase(Trim(Regime.Nome)) = "PROFISSIONAL") Then Return Regime
            Next

            ' A second GetAllRegimeEnsino request is made only to take its first element.
            For Each Regime As WSRegimeEnsino In ws.GetAllRegimeEnsino
                RegimeTurmaProfissional = Regime
                Exit For
            Next

            Return RegimeTurmaProfissional

        End Function


        ''' <summary>
        ''' Resolves a local scale name to a SIGE3 scale in four stages: configured mapping, letter
        ''' or normal name, exact full name, configured normal ID. Each stage searches the cached
        ''' EscaloesSige and the first hit is returned.
        ''' </summary>
        Private Function DaEscalaoSige(ws As SIGE3WebService, Escalao As String, EquivEscaloesSIGE3 As DTOConfigEscalaoSIGE3) As WSEscalao
            Dim NEscalao As String
            Dim RESNTEscalao As String
            Dim RESTEscalao As String

            Dim Resultado As New WSEscalao
            Dim IDEscalaoSigeNormal As Integer = 0

            ' 1-Valida se Escalao Inovar tem equivalencia de Escalao SIGE correspondente

            If (EquivEscaloesSIGE3 IsNot Nothing) Then

                ' Mapping names are compared exactly. If a mapped ID is no longer in the server's
                ' list, the search goes on to the name-based stages.
                For Each EscU In EquivEscaloesSIGE3.Lista_Escaloes
                    If (EscU.Nome_EscalaoInovar = Escalao) Then
                        For Each EscS In EscaloesSige
                            If (EscS.ID = EscU.PK_EscalaoSIGE) Then
                                Return EscS
                            End If
                        Next
                    End If
                Next

                ' The normal scale ID is known only when a configuration was given; otherwise it
                ' stays 0 and the normal-name and fallback stages can only match a scale with ID
                ' 0.
                IDEscalaoSigeNormal = EquivEscaloesSIGE3.PK_EscalaoSIGENormal_Regular

            End If

            ' 2-não encontrou procura em Nome exactamentew equivalente

            NEscalao = UCase(Trim(Escalao))

            ' Only these seven spellings use the letter comparison. "POPHA" and "POPH A" are
            ' distinct values, so each matches only a server name that reduces to the same
            ' spelling.
            If NEscalao = "A" OrElse NEscalao = "B" OrElse NEscalao = "C" OrElse
                NEscalao = "POPHA" OrElse NEscalao = "POPHB" OrElse
                NEscalao = "POPH A" OrElse NEscalao = "POPH B" Then

                For Each R1 As WSEscalao In EscaloesSige
                    ' Replace is case-sensitive here, so only "Escalão" and "Escalao" are removed.
                    ' For example "Escalão A" reduces to "A", while "ESCALÃO A" keeps its prefix
                    ' and does not match.
                    RESNTEscalao = Trim(Replace(Replace(R1.Nome, "Escalão", ""), "Escalao", ""))
                    If (UCase(RESNTEscalao) = NEscalao) Then
                        Return R1
                    End If
                Next

            Else
                ' Any other name maps to a scale whose reduced name is Normal or Ordinário, but
                ' only if that scale's ID is also the configured normal ID.
                For Each R1 As WSEscalao In EscaloesSige
                    RESTEscalao = Trim(Replace(Replace(R1.Nome, "Escalão", ""), "Escalao", ""))
                    If ((UCase(RESTEscalao) = "NORMAL" Or
                        UCase(RESTEscalao) = "ORDINÁRIO" Or UCase(RESTEscalao) = "ORDINARIO") And R1.ID = IDEscalaoSigeNormal) Then
                        Return R1
                    End If
                Next
            End If

            ' Last name-based try: the whole server name against the whole input, ignoring case
            ' but not surrounding spaces.
            For Each R1 As WSEscalao In EscaloesSige
                If (UCase(R1.Nome) = UCase(Escalao)) Then
                    Return R1
                End If

            Next

            ' não encontrou devolve Normal
            For Each R1 As WSEscalao In EscaloesSige
                ' Falls back to the configured normal scale when it is in the server list.
                If (R1.ID = IDEscalaoSigeNormal) Then
                    Return R1
                End If

            Next

            ' Nothing matched: an empty new WSEscalao is returned. If its ID is 0, the callers
            ' then replace it with the configured normal scale.
            Return Resultado


        End Function

        Private Function DaListaIdentificacoes(LIDAluno As List(Of Integer)) As List(Of DALIDENT.IdentAluno)

            ' Loads the identity records whose key is in the given list, sorted by name, in one
            ' query.
            Dim IC = DALIDENT.DB.Select() _
                .From(DALIDENT.IdentAluno.Schema) _
                .Where(DALIDENT.IdentAluno.Columns.Pk_IdentAluno).In(LIDAluno) _
                .OrderAsc(DALIDENT.IdentAluno.Columns.Nome) _
                .ExecuteAsCollection(Of DALIDENT.IdentAlunoCollection)()

            Return IC.GetList

        End Function

        ''' <summary>
        ''' Builds the scale-mapping configuration for a school and year. It holds the saved mapping
        ''' rows, then one placeholder row for each scale name used in that year that has no saved
        ''' mapping. For example, if "A", "B" and "C" are used and only "A" is saved, it returns A's
        ''' row and then placeholders for B and C.
        ''' </summary>
        Public Function DaEquivalenciaEscaloesSIGE3(IDEscola As Integer, AnoLectivo As Integer) As DTOConfigEscalaoSIGE3 Implements ISige3Service.DaEquivalenciaEscaloesSIGE3
            Dim ListaEquivalencias As New List(Of DTOEquivaEscalaoSIGE3)

            Dim ListaEscaloesEBOLD_Escola_utilizados As New List(Of String)
            Dim ListaEscaloesEBOLD_nao_utilizados As New List(Of String)

            Dim _PK_EscalaoSIGE As Integer = 0
            Dim _PK_EscalaoSIGENormal As Integer = 0
            Dim _Nome_EscalaoSIGENormal As String = ""

            Dim Ds As DataSet
            ' Groups enrolment scale values over every class of the school year, joined through
            ' curricular offer, shift offer and enrolment line; the query filters on year only,
            ' not on school.
            For Each Linha As DataRow In DB.Select(New SubSonic.Aggregate(Matricula.EscalaoAseColumn, "Escalao", AggregateFunction.GroupBy)) _
                .From(Turma.Schema) _
                .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                .ExecuteDataSet.Tables(0).Rows

                ' Null and blank values are skipped, and each remaining value is added only once.
                If (IsDBNull(Linha("Escalao"))) Then
                Else
                    If (Trim(Linha("Escalao")) = "") Then
                        Continue For
                    End If
                    If (Not ListaEscaloesEBOLD_Escola_utilizados.Contains(Linha("Escalao"))) Then ListaEscaloesEBOLD_Escola_utilizados.Add(Linha("Escalao"))
                End If

            Next


            ' Se Existem Equivalencia apresenta na Configuracao consulta Tabelas
            Ds = DALIDENT.DB.Select(DALIDENT.EquivEscalaoSIGE3.Columns.Pk_EquivEscalaoSIGE3,
                           DALIDENT.EquivEscalaoSIGE3.Columns.IDEscalaoNormalSIGE3_Regular,
                           DALIDENT.EquivEscalaoSIGE3.Columns.EscalaoNormalSIGE3_Regular) _
                .From(DALIDENT.EquivEscalaoSIGE3.Schema) _
                .Where(DALIDENT.EquivEscalaoSIGE3.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                .And(DALIDENT.EquivEscalaoSIGE3.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                .ExecuteDataSet

            ' Header row for this school and year. With several rows the last one read wins; with
            ' none, the key stays 0 and the detail query below looks for header key 0.
            For Each Linha As DataRow In Ds.Tables(0).Rows
                _PK_EscalaoSIGE = Linha("Pk_EquivEscalaoSIGE3")
                _PK_EscalaoSIGENormal = Linha("IDEscalaoNormalSIGE3_Regular")
                _Nome_EscalaoSIGENormal = Linha("EscalaoNormalSIGE3_Regular")
            Next

            ' Detail rows are read by the header key found above.
            Ds = DALIDENT.DB.Select(DALIDENT.EquivEscalaoSIGE3Escalo.Columns.Pk_EquivEscalaoSIGE3Escaloes,
                           DALIDENT.EquivEscalaoSIGE3Escalo.Columns.EscalaoInovar,
                           DALIDENT.EquivEscalaoSIGE3Escalo.Columns.IDEscalaoSIGE3,
                           DALIDENT.EquivEscalaoSIGE3Escalo.Columns.EscalaoSIGE3) _
                .From(DALIDENT.EquivEscalaoSIGE3Escalo.Schema) _
                .Where(DALIDENT.EquivEscalaoSIGE3Escalo.Columns.Fk_EquivEscalaoSIGE3).IsEqualTo(_PK_EscalaoSIGE) _
                .ExecuteDataSet

            ' A used name that already has a saved mapping is removed from the used list, so it
            ' does not get a placeholder as well.
            For Each Linha As DataRow In Ds.Tables(0).Rows
                ' Remove Escalao Lista Escaloes Inovar não equivalentes
                If (ListaEscaloesEBOLD_Escola_utilizados.Contains(Linha("EscalaoInovar"))) Then
                    ListaEscaloesEBOLD_Escola_utilizados.Remove(Linha("EscalaoInovar"))
                End If

                ListaEscaloesEBOLD_nao_utilizados.Add(Linha("EscalaoInovar"))

                ListaEquivalencias.Add(New DTOEquivaEscalaoSIGE3(Linha("Pk_EquivEscalaoSIGE3Escaloes"), Linha("IDEscalaoSIGE3"), Linha("EscalaoSIGE3"), Linha("EscalaoInovar")))
            Next

            ' Placeholders have key 0, SIGE3 ID -1 and name "--", marking a used scale name that
            ' has no mapping yet.
            For I As Integer = 0 To ListaEscaloesEBOLD_Escola_utilizados.Count - 1
                ListaEquivalencias.Add(New DTOEquivaEscalaoSIGE3(0, -1, "--", ListaEscaloesEBOLD_Escola_utilizados(I)))
            Next

            ' The remaining constructor arguments are fixed zeros and empty strings.
            Return New DTOConfigEscalaoSIGE3(_PK_EscalaoSIGE, _PK_EscalaoSIGENormal, _Nome_EscalaoSIGENormal, 0, "", 0, "", ListaEquivalencias)

        End Function
        ''' <summary>
        ''' The header is saved first because its key, which may be newly assigned by the save, is
        ''' written into every detail row. Detail rows absent from D.Lista_Escaloes are left as they
        ''' are in the database.
        ''' </summary>
        Public Sub GravaEquivalenciaEscaloesSIGE3(IDEscola As Integer, AnoLectivo As Integer, D As DTOConfigEscalaoSIGE3, UtilizadorLOG As String) Implements ISige3Service.GravaEquivalenciaEscaloesSIGE3

            Dim OBJMestre As New DALIDENT.EquivEscalaoSIGE3(D.PK_ConfigSige)
            With OBJMestre
                .Fk_Escola = IDEscola
                .AnoLectivo = AnoLectivo
                .IDEscalaoNormalSIGE3_Regular = D.PK_EscalaoSIGENormal_Regular
                .EscalaoNormalSIGE3_Regular = D.Nome_EscalaoSIGENormal_Regular
                .Save(UtilizadorLOG)
            End With

            For Each OBJ As DTOEquivaEscalaoSIGE3 In D.Lista_Escaloes
                Dim Det As New DALIDENT.EquivEscalaoSIGE3Escalo(OBJ.PK_EquivEscaloes)
                With Det
                    ' Read after the header Save, so details of a new header point at its assigned
                    ' key.
                    .Fk_EquivEscalaoSIGE3 = OBJMestre.Pk_EquivEscalaoSIGE3
                    .IDEscalaoSIGE3 = OBJ.PK_EscalaoSIGE
                    .EscalaoSIGE3 = OBJ.Nome_EscalaoSIGE
                    .EscalaoInovar = OBJ.Nome_EscalaoInovar
                    .Save(UtilizadorLOG)
                End With
            Next
        End Sub

    End Class

End Namespace
