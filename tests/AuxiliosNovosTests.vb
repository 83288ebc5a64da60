Imports System.Configuration
Imports DataRow = System.Data.DataRow
Imports BriteRix.DAL
Imports GalmelioMais.Core

' The support tools of AuxiliosService.OfertasEUtilizadores, .Docentes and .CorrigeNotasEHoras: offers out of the
' matrix order, classes and offers missing from a course, duplicate users and teachers, the teachers' copy for the
' MISI export, and missing lesson hours.
Public Class AuxiliosNovosTests

    ''' <summary>
    ''' Connection string of the users' database, taken from the ConexaoUtilizadores app setting.
    ''' </summary>
    Private Shared Function Utilizadores() As String
        Return ConfigurationManager.AppSettings("ConexaoUtilizadores")
    End Function

    ''' <summary>
    ''' Connection string of the main database, the one behind "SubSonicProvider".
    ''' </summary>
    Private Shared Function Principal() As String
        Return SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
    End Function

    ' A user with the given login, in the teachers' profile of the application when docente.
    Private Shared Function Utilizador(login As String, docente As Boolean) As Integer
        ' The application and its teachers' profile are inserted only when Aplicacao is empty. The
        ' teacher link below uses profile key 1, which relies on this profile being the first one
        ' inserted.
        If SQL.Q(Utilizadores(), "SELECT * FROM Aplicacao").Rows.Count = 0 Then
            SQL.X(Utilizadores(), "INSERT INTO Aplicacao (Nome) VALUES ('InovarAlunos'); INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Pessoal Docente', 1)")
        End If
        SQL.X(Utilizadores(), "INSERT INTO Utilizador (Login) VALUES (@Login)", SQL.Parameter("Login", login))
        ' MAX(PK_Utilizador) is taken as the new user's key. This holds only while nothing else
        ' inserts users at the same time.
        Dim id = CInt(SQL.Q(Utilizadores(), "SELECT MAX(PK_Utilizador) FROM Utilizador").Rows(0)(0))
        If docente Then SQL.X(Utilizadores(), "INSERT INTO UtilizadorNoPerfil (FK_Utilizador, FK_PerfilDaAplicacao) VALUES (@U, 1)", SQL.Parameter("U", id))
        Return id
    End Function

    ''' <summary>
    ''' Saves a teacher of school 1, not deleted, with the given name and tax number. Duplicates are
    ''' made by calling it twice with the same values.
    ''' </summary>
    Private Shared Function Docente(nome As String, nif As String) As DALIDENT.Professor
        Dim p As New DALIDENT.Professor() With {.Nome = nome, .NumeroContribuinte = nif, .Apagado = False, .Fk_Escola = 1}
        p.Save("teste")
        Return p
    End Function

    <Fact>
    Public Sub AnOfferOutOfTheMatrixOrderIsListedOnceUntilItTakesTheMatrixOrder()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Order 5 puts the offer out of step with its matrix order, which is 1.
            turma.OfertaCurricular.Ordem = 5
            turma.OfertaCurricular.Save("teste")
            Dim s As New AuxiliosService()

            ' Four students are enrolled in the offer; it is listed once, with the offer's and the matrix's order.
            Dim errada = s.GetOfertasCurricularesComOrdemDiferenteMatriz(False).Single()
            Assert.Equal(turma.OfertaCurricular.Pk_OfertaCurricular, errada.Pk_OfertaCurricular)
            Assert.Equal(5, errada.Pk_Disciplina)
            Assert.Equal(1, errada.Ordem)

            ' The matrix order read above is passed back. Afterwards nothing is listed and the
            ' offer's order is 1.
            s.UpdateOrdemErradaOfertaCurricular(errada.Pk_OfertaCurricular, errada.Ordem, errada.Pk_Disciplina, "admin", "10.0.0.5")

            Assert.Empty(s.GetOfertasCurricularesComOrdemDiferenteMatriz(False))
            Assert.Equal(1, New OfertaCurricular(turma.OfertaCurricular.Pk_OfertaCurricular).Ordem)
        End Using
    End Sub

    <Fact>
    Public Sub NextYearsClassIsMadeOnceFromTheBaseClassWithItsOffersShiftsAndModules()
        Using bd = BasesDeDados.Actualizadas()
            Dim base As New TurmaDeQuatro()
            Dim matriz = New DistribuicaoCurricular(base.OfertaCurricular.Fk_DistribuicaoCurricular).Fk_MatrizCurricular
            ' A second-year distribution of the same matrix is made for the new class's offer to
            ' use.
            Dim segundoAno As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz, .Ano = 2, .Fk_Escola = 1}
            segundoAno.Save("teste")
            Dim s As New AuxiliosService()

            s.CreateTurmaNaoExisteNaOfertaCurso(base.Turma.Pk_Turma, 2027, 0)
            ' The second call with the same arguments must add nothing. The Single below fails if
            ' a second 2027 class was made.
            s.CreateTurmaNaoExisteNaOfertaCurso(base.Turma.Pk_Turma, 2027, 0)

            Dim nova = New TurmaCollection().Where(Turma.Columns.AnoLectivo, 2027).Load().Single()
            ' The new class has Fk_Ano 15.
            Assert.Equal(15, nova.Fk_Ano)
            Assert.Equal(base.Turma.NumeroOfertaCurso, nova.NumeroOfertaCurso)
            Dim oferta = New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_Turma, nova.Pk_Turma).Load().Single()
            ' Its single offer uses the second-year distribution, has one shift numbered 1 and one
            ' module distribution, and that distribution points to the base class's module.
            Assert.Equal(segundoAno.Pk_DistribuicaoCurricular, oferta.Fk_DistribuicaoCurricular)
            Assert.Equal(1, New OfertaTurnoCollection().Where(OfertaTurno.Columns.Fk_OfertaCurricular, oferta.Pk_OfertaCurricular).Load().Single().Numero)
            Assert.Equal(base.Modulo.Pk_ModuloCurricular, New DistribuicaoModuloCollection().Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular, oferta.Pk_OfertaCurricular).Load().Single().Fk_ModuloCurricular)
        End Using
    End Sub

    <Fact>
    Public Sub AClassMissingAnOfferGetsItWithTheYearsDistributionCopiedAndLaterOnlyAMissingShift()
        Using bd = BasesDeDados.Actualizadas()
            Dim base As New TurmaDeQuatro()
            Dim matriz = New DistribuicaoCurricular(base.OfertaCurricular.Fk_DistribuicaoCurricular).Fk_MatrizCurricular
            ' Only a first-year distribution with Ordem 4 is added. No second-year distribution
            ' exists yet.
            Call New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz, .Ano = 1, .Ordem = 4, .Fk_Escola = 1}.Save("teste")
            ' The target class is made beforehand and passed as the third argument, with 0 as the
            ' year.
            Dim alvo As New Turma() With {.Fk_Ano = 15, .AnoLectivo = 2027, .Designacao = "A", .NumeroOfertaCurso = 1}
            alvo.Save("teste")
            Dim s As New AuxiliosService()

            ' No distribution of the second year: the first year's is copied for it.
            s.CreateTurmaNaoExisteNaOfertaCurso(base.Turma.Pk_Turma, 0, alvo.Pk_Turma)

            Dim copia = New DistribuicaoCurricularCollection().Where(DistribuicaoCurricular.Columns.Fk_MatrizCurricular, matriz).Where(DistribuicaoCurricular.Columns.Ano, 2).Load().Single()
            ' The copy made for year 2 keeps the first-year distribution's Ordem of 4.
            Assert.Equal(4, copia.Ordem)
            Dim oferta = New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_Turma, alvo.Pk_Turma).Load().Single()
            Assert.Equal(copia.Pk_DistribuicaoCurricular, oferta.Fk_DistribuicaoCurricular)
            Assert.Single(New DistribuicaoModuloCollection().Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular, oferta.Pk_OfertaCurricular).Load())

            ' Once the offer is there, a second run only gives back its shift.
            Dim turnos = Function() New OfertaTurnoCollection().Where(OfertaTurno.Columns.Fk_OfertaCurricular, oferta.Pk_OfertaCurricular).Load()
            ' Only the shift is deleted. The run that follows must add back one shift without
            ' adding a second offer or module distribution.
            SQL.X(Principal(), "DELETE FROM M_OfertaTurno WHERE FK_OfertaCurricular = @O", SQL.Parameter("O", oferta.Pk_OfertaCurricular))
            s.CreateTurmaNaoExisteNaOfertaCurso(base.Turma.Pk_Turma, 0, alvo.Pk_Turma)
            Assert.Single(New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_Turma, alvo.Pk_Turma).Load())
            Assert.Single(turnos())
            Assert.Single(New DistribuicaoModuloCollection().Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular, oferta.Pk_OfertaCurricular).Load())
        End Using
    End Sub

    <Fact>
    Public Sub RepeatedLoginsAndLoginsThatDifferByLeadingSpacesAreListed()
        Using bd = BasesDeDados.Actualizadas()
            ' "ana" is repeated, " rui" and "rui" differ by a leading space, and "eva" is unique.
            For Each login In {"ana", "ana", " rui", "rui", "eva"}
                Utilizador(login, False)
            Next

            ' Each row is read as (login, count, other login).
            Dim lista = New AuxiliosService().GetUtilizadoresDuplicados().Rows.Cast(Of DataRow)().Select(Function(r) (CStr(r(0)), CInt(r(1)), CStr(r(2)))).ToList()

            ' "ana" is listed with 2 and an empty third column. "rui" is listed with -1 and the
            ' spaced login " rui". "eva" is not listed.
            Assert.Equal({("ana", 2, ""), ("rui", -1, " rui")}, lista)
        End Using
    End Sub

    <Fact>
    Public Sub TheUsersUpdateDayIsTheDayOfItsLogEntryOr1900WithoutOne()
        Using bd = BasesDeDados.Actualizadas()
            Dim s As New AuxiliosService()
            ' With no matching log entry, the date returned is 1 January 1900.
            Assert.Equal(New Date(1900, 1, 1), s.GetDataAtualizacaoUtilizadores())
            ' After a log entry of this type is saved, the date returned is today's.
            Call New Log() With {.Tipo = "Cenas dos utilizadores", .Ip = "10.0.0.5"}.Save("admin")
            Assert.Equal(Date.Today, s.GetDataAtualizacaoUtilizadores())
        End Using
    End Sub

    <Fact>
    Public Sub DeletingDuplicateUsersKeepsTheTeachersAccountAndMarksDuplicateTeachersWithoutService()
        Using bd = BasesDeDados.Actualizadas()
            Dim ana = Docente("Ana Lopes", "111")
            Dim comServico = Docente("Rui Sousa", "222")
            ' Same name and tax number as the previous teacher. Only comServico gets a shift next,
            ' so semServico is the one without service.
            Dim semServico = Docente("Rui Sousa", "222")
            Call New ProfessorTurno() With {.Fk_Professor = comServico.Pk_Professor, .Fk_OfertaTurno = 1}.Save("teste")
            ' Ana's older account is linked to her teacher record; the newer one made next is not
            ' linked.
            Dim antiga = Utilizador("ana", True)
            Call New DALIDENT.LigacaoUtilizadorProfessor() With {.Fk_Utilizador = antiga, .Fk_Professor = ana.Pk_Professor}.Save("teste")
            Utilizador("ana", True)
            ' Both of Rui's accounts are linked to a teacher: both stay, with one teachers' profile, the older one.
            Dim rui = {Utilizador("rui", True), Utilizador("rui", True)}
            For Each u In rui
                Call New DALIDENT.LigacaoUtilizadorProfessor() With {.Fk_Utilizador = u, .Fk_Professor = comServico.Pk_Professor}.Save("teste")
            Next

            ' The date passed is yesterday.
            Call New AuxiliosService().DeleteUtilizadoresDuplicados({"ana", "rui"}.ToList(), Date.Today.AddDays(-1))

            ' Ana's newer account, linked to no teacher, goes with its profile; the teacher's account stays.
            Assert.Equal({antiga, rui(0), rui(1)}, SQL.Q(Utilizadores(), "SELECT PK_Utilizador FROM Utilizador ORDER BY PK_Utilizador").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))))
            ' Only the older Rui account keeps a teachers' profile, and the profile of Ana's
            ' deleted account is gone with it.
            Assert.Equal({antiga, rui(0)}, SQL.Q(Utilizadores(), "SELECT FK_Utilizador FROM UtilizadorNoPerfil ORDER BY FK_Utilizador").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))))
            ' Of the two "Rui Sousa" with one tax number, the one without service is marked deleted.
            Assert.True(New DALIDENT.Professor(semServico.Pk_Professor).Apagado)
            Assert.False(New DALIDENT.Professor(comServico.Pk_Professor).Apagado)
            Assert.False(New DALIDENT.Professor(ana.Pk_Professor).Apagado)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingDuplicateUsersKeepsTheOldestAccountWithAllItsProfiles()
        Using bd = BasesDeDados.Actualizadas()
            ' Eva's older account has two profiles and no teacher; her newer one has none.
            Dim antiga = Utilizador("eva", True)
            ' A second profile, key 2, gives Eva's older account two profiles.
            SQL.X(Utilizadores(), "INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Secretaria', 1)")
            SQL.X(Utilizadores(), "INSERT INTO UtilizadorNoPerfil (FK_Utilizador, FK_PerfilDaAplicacao) VALUES (@U, 2)", SQL.Parameter("U", antiga))
            Utilizador("eva", False)

            Call New AuxiliosService().DeleteUtilizadoresDuplicados({"eva"}.ToList(), Date.Today.AddDays(-1))

            ' Only the older account remains, and it keeps both of its profiles.
            Assert.Equal(antiga, CInt(SQL.Q(Utilizadores(), "SELECT PK_Utilizador FROM Utilizador").Rows.Cast(Of DataRow)().Single()(0)))
            Assert.Equal(2, SQL.Q(Utilizadores(), "SELECT * FROM UtilizadorNoPerfil WHERE FK_Utilizador = @U", SQL.Parameter("U", antiga)).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TeachersMissingFromTheSchoolsListAreCopiedWithTheirKeys()
        Using bd = BasesDeDados.Actualizadas()
            Dim ja = Docente("Ana Lopes", "111")
            ' Ana is already in P_Professor under the same key, so the copy must not add her a
            ' second time.
            SQL.X(Principal(), "INSERT INTO P_Professor (PK_Professor, Nome) VALUES (@PK, 'Ana Lopes')", SQL.Parameter("PK", ja.Pk_Professor))
            Dim falta = Docente("Rui D'Sousa", "222")

            ' The copy brings in the missing teacher under their own key.
            Call New AuxiliosService().UpdateDocentesEscolasExportamMISI_Dordazo()

            Dim copiados = New ProfessorCollection().Load()
            ' After the copy, both keys appear exactly once.
            Assert.Equal({ja.Pk_Professor, falta.Pk_Professor}, copiados.Select(Function(p) p.Pk_Professor).OrderBy(Function(k) k))
            ' The copied name loses its apostrophe, so "Rui D'Sousa" becomes "Rui DSousa".
            Assert.Equal("Rui DSousa", copiados.Single(Function(p) p.Pk_Professor = falta.Pk_Professor).Nome)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingATeacherMovesTheirServiceAndDirectionsToTheOtherTeacher()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Teacher 7 directs the class and, below, also has a shift in its offer.
            turma.Turma.Fk_ProfessorDirectorTurma = 7
            turma.Turma.Save("teste")
            Dim turno As New ProfessorTurno() With {.Fk_Professor = 7, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno}
            turno.Save("teste")
            ' The final teacher's own shift and another teacher's keep no deleted teacher.
            Dim proprio As New ProfessorTurno() With {.Fk_Professor = 9, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno}
            proprio.Save("teste")
            Dim outro As New ProfessorTurno() With {.Fk_Professor = 5, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno}
            outro.Save("teste")

            ' Switches teacher 7 to teacher 9.
            Call New AuxiliosService().SwitchDocente(7, "Ana", 9, "Ana Lopes", "10.0.0.5", "admin")

            ' The class's direction and 7's shift both move to teacher 9.
            Assert.Equal(9, New Turma(turma.Turma.Pk_Turma).Fk_ProfessorDirectorTurma)
            Assert.Equal(9, New ProfessorTurno(turno.Pk_ProfessorTurno).Fk_Professor)
            ' Rows are ordered by key. Only the moved shift records 7 in FK_Professor_Deleted, and
            ' the NULLs of the other two give "" through ToString.
            Assert.Equal({"7", "", ""}, SQL.Q(Principal(), "SELECT FK_Professor_Deleted FROM M_ProfessorTurno ORDER BY PK_ProfessorTurno").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
        End Using
    End Sub

    <Fact>
    Public Sub MissingLessonHoursAreFilledFromTheScheduleOfTheSchoolOfTheirClass()
        Using bd = BasesDeDados.Actualizadas()
            Dim sede As New TurmaDeQuatro()
            Dim outra As New TurmaDeQuatro()
            ' The second class's offer belongs to school 2, so its hours must come from that
            ' school's year.
            outra.OfertaCurricular.Fk_Escola = 2
            outra.OfertaCurricular.Save("teste")
            Dim celulas As New List(Of HorarioData)
            For Each t In {sede, outra}
                ' Each school gets its own year with period 1 at different hours: 08:30-09:20 for
                ' the first and 10:00-10:50 for the second.
                Dim ano As New AnoLectivo With {.Ano = TurmaDeQuatro.AnoLetivo, .Fk_Escola = t.OfertaCurricular.Fk_Escola}
                ano.Save("teste")
                Call New AnoLectivoTempoLectivoTurma With {.Fk_AnoLectivo = ano.Pk_AnoLectivo, .Tempo = 1, .HoraInicio = If(t Is sede, "08:30", "10:00"), .HoraTermo = If(t Is sede, "09:20", "10:50")}.Save("teste")
                ' Both schedule cells are in period 1 with empty hours, so the hours must be
                ' filled in by the repair.
                Dim celula As New HorarioData() With {.Data = New Date(2026, 10, 5), .TempoLectivo = 1, .Fk_Turma = t.Turma.Pk_Turma, .Fk_OfertaCurricular = t.OfertaCurricular.Pk_OfertaCurricular, .Fk_OfertaTurno = t.OfertaTurno.Pk_OfertaTurno, .HoraInicio = "", .HoraTermo = ""}
                celula.Save("teste")
                celulas.Add(celula)
            Next

            ' The repair returns an empty string.
            Assert.Equal("", New AuxiliosService().PreencheHoraInicioTermoEmFalta())

            ' Each class takes the hours of its own school's year.
            Assert.Equal({"08:30-09:20", "10:00-10:50"}, celulas.Select(Function(c) New HorarioData(c.Pk_HorarioDatas)).Select(Function(c) c.HoraInicio & "-" & c.HoraTermo))
        End Using
    End Sub

    <Fact>
    Public Sub TheEncryptionRepairRefusesAPasswordThatIsNotTheDays()
        ' With "segredo" and an empty second argument, the repair only returns the message
        ' "Password inválida."
        Assert.Equal("Password inválida.", New AuxiliosService().CorrigeFalhaNaIncriptacao("segredo", ""))
    End Sub

End Class
