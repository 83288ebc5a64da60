Imports BriteRix.DAL
Imports GalmelioMais.Core

Public Class ActualizacaoNovasTests

    Private Shared Function Cnn(provider As String) As String
        Return SubSonic.DataService.GetInstance(provider).DefaultConnectionString
    End Function

    <Fact>
    Public Sub Step2012513MovesTheIPRangesToTheIdentificationDatabaseAndFillsTheClassesSummarySettings()
        Using bd = BasesDeDados.Actualizadas()
            Assert.Empty(BasesDeDados.ErrosActualizacao)
            ' After the start-up update, exactly one range row is in the identification database:
            ' school 1, prefix 127.0.0, last part 0 to 255, marked as modified by 2012.513. CStr
            ' turns each item into text so the row can be compared with a string array.
            Dim gamas = SQL.Q(Cnn("SubSonicProviderIdentificacao"), "SELECT FK_Escola, IPParte_I_II_III, IPParte_IV_Inicio, IPParte_IV_Fim, ModifiedBy FROM D_GamaIPs")
            Assert.Equal({"1", "127.0.0", "0", "255", "2012.513"}, gamas.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) CStr(v)))
            ' The main database no longer has D_GamaIPs under that name; the table is kept as
            ' D_GamaIPs_unused.
            Assert.False(AtualizacaoHelper.VerificaExisteTabela("SubSonicProvider", "D_GamaIPs"))
            Assert.True(AtualizacaoHelper.VerificaExisteTabela("SubSonicProvider", "D_GamaIPs_unused"))

            ' A class and a school that checks the IP ranges; the step is run again on them.
            Dim turma As New Turma() With {.AnoLectivo = 2026, .Designacao = "A"}
            ' The class is saved first so that it has a key, which is used below to read it back.
            turma.Save("teste")
            ' D_Configuracao is emptied so the school 1 configuration with UsarGamaIPs saved next
            ' is its only row.
            SQL.X(Cnn("SubSonicProvider"), "DELETE FROM D_Configuracao")
            Call New Configuracao() With {.Fk_Escola = 1, .UsarGamaIPs = True}.Save("teste")
            ' The recorded version row is removed so the step runs again. A step whose version is
            ' still recorded leaves the data as it is, as ASingleStepRunsOnceAndIsRecorded shows.
            SQL.X(Cnn("SubSonicProvider"), "DELETE FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.513"))
            ' Single throws unless exactly one step has this type name, so a renamed or duplicated
            ' step fails the test here.
            BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = "Prof_2012513").Run(1)

            ' A new Turma is loaded by key, so DadosExtra is read from the database as the step
            ' left it, not from the object in memory.
            Dim dadosExtra = New Turma(turma.Pk_Turma).DadosExtra
            Assert.Contains("ConfigSumarios", dadosExtra)
            ' After VB's doubled quote, the literal is ValidaIpsExternos\":true, so the stored
            ' text must have a backslash before that quote.
            Assert.Contains("ValidaIpsExternos\"":true", dadosExtra)
            ' Running the step again adds no second range row.
            Assert.Single(SQL.Q(Cnn("SubSonicProviderIdentificacao"), "SELECT PK_GamaIP FROM D_GamaIPs").Rows)
        End Using
    End Sub

    <Fact>
    Public Sub Step2012711DeletesNoWrongSubjectInWhichStudentsAreEnrolled()
        Using bd = BasesDeDados.Actualizadas()
            ' The inserted keys are read with SCOPE_IDENTITY in the same batch as the INSERT, and
            ' each is converted with CInt.
            Dim principal = Cnn("SubSonicProvider")
            ' A school's copy of the course (-90203) with the three wrong science rows; a student is enrolled in a shift of one of them.
            Dim curso = CInt(SQL.Q(principal, "INSERT INTO C_Curso (Nome, Duracao, FK_SistemaEnsino, FK_NivelEnsino, FK_TipoAvaliacao, FK_TipologiaCurso, FK_AreaFormacao, CodigoInternoCurso) VALUES ('Visual Merchandising', 3, 2, 5, 0, 0, 0, -90203); SELECT SCOPE_IDENTITY()").Rows(0)(0))
            ' Each string fills FK_Disciplina and CargaHorariaTotal. For example, "234, 200" gives
            ' subject 234 with 200 hours. All three rows get Ordem 13 and component 6.
            Dim matrizes = {"461, 200", "234, 200", "631, 100"}.Select(Function(d) CInt(SQL.Q(principal, "INSERT INTO C_MatrizCurricular (FK_Curso, Ordem, FK_Disciplina, CargaHorariaTotal, FK_ComponenteFormacao) VALUES (@Curso, 13, " & d & ", 6); SELECT SCOPE_IDENTITY()", SQL.Parameter("Curso", curso)).Rows(0)(0))).ToArray()
            ' Only the second row (subject 234) gets a distribution, an offer, a shift and an
            ' enrolment line. That makes it the row in which a student is enrolled.
            Dim distribuicao = CInt(SQL.Q(principal, "INSERT INTO C_DistribuicaoCurricular (FK_MatrizCurricular, Ano) VALUES (@Matriz, 1); SELECT SCOPE_IDENTITY()", SQL.Parameter("Matriz", matrizes(1))).Rows(0)(0))
            Dim oferta = CInt(SQL.Q(principal, "INSERT INTO M_OfertaCurricular (FK_DistribuicaoCurricular, FK_Turma, CargaHoraria) VALUES (@Distribuicao, 1, 0); SELECT SCOPE_IDENTITY()", SQL.Parameter("Distribuicao", distribuicao)).Rows(0)(0))
            Dim turno = CInt(SQL.Q(principal, "INSERT INTO M_OfertaTurno (FK_OfertaCurricular, Numero) VALUES (@Oferta, 1); SELECT SCOPE_IDENTITY()", SQL.Parameter("Oferta", oferta)).Rows(0)(0))
            SQL.X(principal, "INSERT INTO M_LinhaMatricula (FK_Matricula, FK_OfertaTurno) VALUES (1, @Turno)", SQL.Parameter("Turno", turno))
            ' The version row is removed so the step can run again on the rows inserted above.
            SQL.X(principal, "DELETE FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.711"))
            BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = "Prof_2012711").Run(1)

            ' The row stays, emptied and put last; the student's shift is kept.
            Assert.Equal({"9001 0"}, SQL.Q(principal, "SELECT Ordem, CargaHorariaTotal FROM C_MatrizCurricular WHERE PK_MatrizCurricular = @Matriz", SQL.Parameter("Matriz", matrizes(1))).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)))
            ' The shift still exists after the step.
            Assert.Single(SQL.Q(principal, "SELECT PK_OfertaTurno FROM M_OfertaTurno WHERE PK_OfertaTurno = @Turno", SQL.Parameter("Turno", turno)).Rows)
        End Using
    End Sub

End Class
