Imports GalmelioMais.Core

Public Class PassosTests

    ''' <summary>
    ''' Runs the query on the provider's default connection and turns each row into one string, with
    ''' its values joined by single spaces: "6 MT" for key 6 and abbreviation MT.
    ''' </summary>
    Private Shared Function Linhas(sql As String) As String()
        Dim dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql)
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CStr(v)))).ToArray()
    End Function

    <Fact>
    Public Sub TheManagementBodiesAndServicesThatTheStepsAddStandAtTheKeysTheStepsName()
        Using bd = BasesDeDados.Actualizadas()
            ' 2012.034, 2012.079 and 2012.251 add the bodies 12, 13 and 14; 2009.017 the service 4.
            Assert.Equal({"12 Presidente da Comissão Administrativa Provisória", "13 Presidente da CAP", "14 Subdiretor(a)"},
                         Linhas("SELECT PK_OrgaoGestao, Descricao FROM D_OrgaoGestao ORDER BY PK_OrgaoGestao"))
            Assert.Equal({"4 Coordenador(a) Técnico(a)"}, Linhas("SELECT PK_SAE, Descricao FROM D_SAE"))
            ' 2012.039 makes the enrolment situation MT at key 6 where a school lacks it.
            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "DELETE FROM D_SituacaoMatricula WHERE PK_SituacaoMatricula = 6")
            ' The situation is created at the key it is given, 6, not at a key of the table's
            ' choosing.
            BriteRix.Actualizacoes_Funcoes3.CriaNovaSituacaoMatricula("SubSonicProvider", 6, "MT", "Mudou de Turma")
            Assert.Equal({"6 MT"}, Linhas("SELECT PK_SituacaoMatricula, Abreviatura FROM D_SituacaoMatricula WHERE Abreviatura = 'MT'"))
        End Using
    End Sub

    <Fact>
    Public Sub TheNewStartTimeOfTheSummariesIsTakenFromTheLessonSlotThatTheirKeyNames()
        ' Only New is used, not Actualizadas, so this test inserts the year, the slots and the
        ' summary rows itself.
        Using bd As New BasesDeDados()
            Dim cnn = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
            SQL.X(cnn, "INSERT INTO D_AnoLectivo (Ano, P1DataInicio, P3DataFim) VALUES (2026, @Inicio, @Fim)", SQL.Parameter("Inicio", New Date(2026, 9, 1)), SQL.Parameter("Fim", New Date(2027, 6, 30)))
            ' The slot keys do not follow the slot numbers: key 1 is the second slot, key 2 the first.
            SQL.X(cnn, "INSERT INTO D_AnoLectivoTempoLectivo (FK_AnoLectivo, Tempo, HoraInicio, HoraTermo) VALUES (1, 2, '09:00', '09:50')")
            SQL.X(cnn, "INSERT INTO D_AnoLectivoTempoLectivo (FK_AnoLectivo, Tempo, HoraInicio, HoraTermo) VALUES (1, 1, '08:00', '08:50')")
            ' The summary points at slot key 2, which is slot number 1, from 08:00 to 08:50.
            SQL.X(cnn, "INSERT INTO P_ProfessorSumario (DataSumario, FK_TempoLectivo) VALUES (@Data, 2)", SQL.Parameter("Data", New Date(2026, 10, 5)))
            ' The column is dropped so that CriaCampo adds it again and fills it.
            SQL.X(cnn, "ALTER TABLE P_ProfessorSumario DROP COLUMN HoraInicio")

            BriteRix.Actualizacoes_Funcoes.CriaCampo("HoraInicio", "P_ProfessorSumario", "VARCHAR(50) NULL", "SubSonicProvider")
            ' The expected 08:00 comes from key 2. Taking slot number 2 would have given 09:00.
            Assert.Equal({"08:00"}, Linhas("SELECT HoraInicio FROM P_ProfessorSumario"))
        End Using
    End Sub

    <Fact>
    Public Sub TheNewSchoolCodeOfEachSchoolIsTakenFromItsOwnMisiSchool()
        Using bd = BasesDeDados.Actualizadas()
            Dim cnn = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
            ' SCOPE_IDENTITY in the same batch returns the key of the row just inserted.
            Dim misi = CInt(SQL.Q(cnn, "INSERT INTO D_EscolasMISI (Cod_Escola, Nome) VALUES (401234, 'Escola A'); SELECT SCOPE_IDENTITY()").Rows(0)(0))
            Dim privada = CInt(SQL.Q(cnn, "INSERT INTO D_EscolasPrivadoMISI (Codigo, Designacao) VALUES ('409876', 'Colégio B'); SELECT SCOPE_IDENTITY()").Rows(0)(0))
            SQL.X(cnn, "INSERT INTO D_Escola (FK_EscolaMISI, EscolaPrivada) VALUES (@Misi, 0)", SQL.Parameter("Misi", misi))
            ' The private school's FK_EscolaMISI holds a key of D_EscolasPrivadoMISI, and its
            ' EscolaPrivada flag is 1.
            SQL.X(cnn, "INSERT INTO D_Escola (FK_EscolaMISI, EscolaPrivada) VALUES (@Privada, 1)", SQL.Parameter("Privada", privada))
            SQL.X(cnn, "ALTER TABLE D_Escola DROP COLUMN CodigoEscola")

            BriteRix.Actualizacoes_Funcoes.CriaCampo("CodigoEscola", "D_Escola", "INT NULL", "SubSonicProvider")
            ' Ordered by key, the public school gets 401234 from D_EscolasMISI and the private one
            ' gets 409876 from D_EscolasPrivadoMISI.
            Assert.Equal({"401234", "409876"}, Linhas("SELECT CodigoEscola FROM D_Escola ORDER BY PK_Escola"))
        End Using
    End Sub

    <Fact>
    Public Sub ThePrintLocalityIsSetOnTheSchoolThatTheStepRunsFor()
        Using bd = BasesDeDados.Actualizadas()
            Dim cnn = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
            ' A municipality row whose key the first school will point at.
            Dim concelho = CInt(SQL.Q(cnn, "INSERT INTO D_ConcelhosMISI (Concelho) VALUES ('Braga'); SELECT SCOPE_IDENTITY()").Rows(0)(0))
            Dim escola = CInt(SQL.Q(cnn, "INSERT INTO D_Escola (FK_Concelho) VALUES (@Concelho); SELECT SCOPE_IDENTITY()", SQL.Parameter("Concelho", concelho)).Rows(0)(0))
            ' A second school with no municipality and a print locality of Porto already set.
            SQL.X(cnn, "INSERT INTO D_Escola (LocalidadeImpressao) VALUES ('Porto')")
            ' The step's version row is deleted so that the step runs again.
            SQL.X(cnn, "DELETE FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.580"))

            ' The step runs for the first school's key only.
            BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = "Prof_2012580").Run(escola)
            ' The first school takes the name of its municipality, Braga, and the other school
            ' keeps Porto.
            Assert.Equal({"Braga", "Porto"}, Linhas("SELECT LocalidadeImpressao FROM D_Escola ORDER BY PK_Escola"))
        End Using
    End Sub

End Class
