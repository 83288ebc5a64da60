Imports System.Configuration
Imports DataRow = System.Data.DataRow
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core

''' <summary>
''' Each test makes a fresh TurmaDeCurso inside a Using of BasesDeDados.Actualizadas(), so what it
''' returns is disposed when the test ends, and then checks one service's result through another
''' service, a DAL collection or a direct query.
''' </summary>
Public Class ProfessorTests

    ''' <summary>
    ''' Every summary written by Sumario falls on this day, and the listing and deletion windows
    ''' below are set relative to it (seven and thirty days back), so changing it moves them all
    ''' together.
    ''' </summary>
    Private Shared ReadOnly Dia As New Date(2026, 10, 5)

    ' Writes a summary of the first subject's shift for teacher i, as the summary page does.
    Private Shared Function Sumario(c As TurmaDeCurso, i As Integer, Optional conjuntas As String = "", Optional disciplina As Integer = 0, Optional inicio As String = "08:30") As Integer
        ' The returned key is what the tests compare with Pk_ProfessorSumario. A distribution key
        ' is sent only for subject 0; any other subject gets 0. Example: Sumario(c, 1, "", 1,
        ' "08:40") writes for the second teacher on the second subject's shift, with no
        ' distribution, from 08:40 to the fixed 09:20 end.
        Return New ProfessorService().GavaSumarioProfessor(0, c.Professores(i).Pk_Professor, Dia, c.Tempo.Pk_AnoLectivoTempoLectivo, c.Turma.Pk_Turma,
            c.Turnos(disciplina).Pk_OfertaTurno, c.Disciplinas(disciplina).Pk_Disciplina, If(disciplina = 0, c.Distribuicoes(0).Pk_DistribuicaoModulo, 0), 1, "Funções", inicio, "09:20",
            conjuntas, 0, 1, "P", "127.0.0.1", False, 0, False)
    End Function

    ''' <summary>
    ''' Read again on each call, so the drop helper, the import and the direct queries all use the
    ''' same connection.
    ''' </summary>
    Private Shared Function Utilizadores() As String
        Return ConfigurationManager.ConnectionStrings("Utilizadores").ConnectionString
    End Function

    ' The test's users' database is made from the schema; these tests start from one not yet made.
    Private Shared Function UtilizadoresPorFazer() As String
        ' Each of the five users' tables gets its own DROP TABLE through SQL.X before the
        ' unchanged connection string is handed back, so the callers give VerificaCnnUtilizadores
        ' a database with those tables gone.
        For Each t In {"Aplicacao", "PerfilDaAplicacao", "Utilizador", "UtilizadorNoPerfil", "NomesUtilizadores"}
            SQL.X(Utilizadores(), "DROP TABLE " & t)
        Next
        Return Utilizadores()
    End Function

    <Fact>
    Public Sub TheTeachersOfAClassSubjectAreListed()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim lista = New ProfessorService().DaListaProfessoresTurmaDisciplina(c.Ofertas(0).Pk_OfertaCurricular)
            ' The names are sorted before comparing, so the order the service returns them in does
            ' not matter.
            Assert.Equal({"Rui Manuel Sousa", "Teresa Maria Lopes"}, lista.Select(Function(p) p.Nome_Professor).OrderBy(Function(n) n))
            ' The short name keeps the first and last names and cuts the middle name to its
            ' initial followed by a dot.
            Assert.Equal("Rui M. Sousa", lista.Single(Function(p) p.FK_Professor = c.Professores(0).Pk_Professor)._NomeReduzido)
            ' The second offering has no teachers assigned, so the list comes back empty rather
            ' than Nothing.
            Assert.Empty(New ProfessorService().DaListaProfessoresTurmaDisciplina(c.Ofertas(1).Pk_OfertaCurricular))
        End Using
    End Sub

    <Fact>
    Public Sub TheTeachersGridSavesAChangedShiftAndKeepsTheSubstitute()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' A second shift, numbered 1, on the first offering gives the grid a shift number to
            ' move a teacher to.
            Dim turno1 As New OfertaTurno() With {.Fk_OfertaCurricular = c.Ofertas(0).Pk_OfertaCurricular, .Numero = 1}
            turno1.Save("teste")
            ' The substitute is stored on the first ProfessorTurno before the grid is read, so the
            ' save must keep a field that the grid is not used to change.
            c.ProfessoresTurno(0).Fk_ProfessorSubstitui = c.Professores(1).Pk_Professor
            c.ProfessoresTurno(0).Save("teste")
            Dim ps As New ProfessorService()
            Dim grelha As New DataSet()
            grelha.Tables.Add(ps.DaListaProfessoresTurmaDisciplinaDataTable(c.Ofertas(0).Pk_OfertaCurricular))
            ' The grid's Turno column holds the shift's number, not its key; the save has to map
            ' number 1 to turno1's key, which is what the next assertions read back.
            grelha.Tables(0).Select("FK_Professor = " & c.Professores(1).Pk_Professor)(0)("Turno") = 1

            ' GravaProfessorTurnoDataSet reports success with True.
            Assert.True(ps.GravaProfessorTurnoDataSet(grelha, c.Ofertas(0).Pk_OfertaCurricular, "teste"))
            ' Teresa moves to shift 1, and Rui still substitutes her.
            Assert.Equal(turno1.Pk_OfertaTurno, New ProfessorTurno(c.ProfessoresTurno(1).Pk_ProfessorTurno).Fk_OfertaTurno)
            ' Saving the grid must leave Fk_ProfessorSubstitui on the first row as it was.
            Assert.Equal(c.Professores(1).Pk_Professor, New ProfessorTurno(c.ProfessoresTurno(0).Pk_ProfessorTurno).Fk_ProfessorSubstitui)
        End Using
    End Sub

    <Fact>
    Public Sub ASummaryWithOneStudentAbsentIsListedForItsTeacherAndTheAbsenceCounts()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim id = Sumario(c, 0)
            Dim web As New ProfessorWebServise()
            Dim alunos = web.DaListaAlunosParaFaltasSumario(id)
            ' Both of the class's students are listed for marking, absent or not.
            Assert.Equal(2, alunos.Count)
            alunos.Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada = 1
            ' The marks are saved from the whole list, so students left at 0 are written too.
            web.GravaMarcacaoFaltasAlunos(alunos, id, "teste", "Web", "teste", "127.0.0.1")

            Dim t = c.Turma.Pk_Turma
            Dim turnos As New List(Of Integer) From {c.Turnos(0).Pk_OfertaTurno}
            ' The seven-day window ending on Dia holds the summary's day; the list is filtered by
            ' shift, subject, class and teacher.
            Dim sumarios = web.DaListaSumariosWeb(Dia.AddDays(-7), Dia, turnos, c.Disciplinas(0).Pk_Disciplina, t, c.Professores(0).Pk_Professor, True)
            Assert.Equal(id, sumarios.Single().Pk_ProfessorSumario)
            ' Same shift, subject and window but the second teacher: nothing, since the summary
            ' belongs to the first.
            Assert.Empty(web.DaListaSumariosWeb(Dia.AddDays(-7), Dia, turnos, c.Disciplinas(0).Pk_Disciplina, t, c.Professores(1).Pk_Professor, True))

            Dim faltas As New FaltasService()
            ' Only the first student's unjustified mark counts; the second student, listed but
            ' unmarked, totals 0.
            Assert.Equal(1, faltas.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, t, TipoFaltaEnum.Injustificada, c.Alunos(0).Pk_IdentAluno))
            Assert.Equal(0, faltas.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, t, TipoFaltaEnum.Injustificada, c.Alunos(1).Pk_IdentAluno))

            ' Clearing the marks removes the absence again.
            alunos = web.DaListaAlunosParaFaltasSumario(id)
            ' The list is read again from the summary, so clearing starts from the stored marks,
            ' not the earlier in-memory list.
            alunos.Single(Function(a) a.FK_Aluno = c.Alunos(0).Pk_IdentAluno).Falta_Injustificada = 0
            web.GravaMarcacaoFaltasAlunos(alunos, id, "teste", "Web", "teste", "127.0.0.1")
            Assert.Equal(0, faltas.DaTotalFaltasCursoPeloAlunoIDTipoFalta(1, t, TipoFaltaEnum.Injustificada, c.Alunos(0).Pk_IdentAluno))
        End Using
    End Sub

    <Fact>
    Public Sub ASecondSummaryForTheSameLessonGivesBackTheFirstWhoeverWritesIt()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' The first teacher's summary is the one both calls return; the second call, by the
            ' other teacher, creates no new row.
            Dim id = Sumario(c, 0)
            Assert.Equal(id, Sumario(c, 1))
            ' Exactly one summary row exists after both calls.
            Assert.Equal(1, New ProfessorSumarioCollection().Load().Count)
        End Using
    End Sub

    <Fact>
    Public Sub JointSummariesAreFoundTogetherAndDeletedTogether()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            ' s1 and s2 share the group "G1" at the same time on two subjects; s3 is a lone
            ' summary on the second subject starting ten minutes later.
            Dim s1 = Sumario(c, 0, "G1")
            Dim s2 = Sumario(c, 0, "G1", 1)
            Dim s3 = Sumario(c, 1, "", 1, "08:40")
            Dim web As New ProfessorWebServise()
            ' Only ids in joint groups become keys: s3 is dropped, and s1 maps to every member of
            ' its group, itself included.
            Dim grupos = web.GetListaIDsSumarioAulasConjuntas(New List(Of Integer) From {s1, s3})
            Assert.Equal({s1}, grupos.Keys)
            Assert.Equal({s1, s2}, grupos(s1).OrderBy(Function(x) x))

            ' A summary that is not joint is not deleted through this path.
            web.ApagaSumarioAulasConjuntasWeb(s3, Dia.AddDays(-30), Dia, 1, "P", "127.0.0.1")
            ' IsNew being False after loading by key means the summary s3 still exists.
            Assert.False(New ProfessorSumario(s3).IsNew)
            ' Deleting one member of a group deletes the whole group, so s2 goes with s1.
            web.ApagaSumarioAulasConjuntasWeb(s1, Dia.AddDays(-30), Dia, 1, "P", "127.0.0.1")
            Assert.True(New ProfessorSumario(s1).IsNew)
            Assert.True(New ProfessorSumario(s2).IsNew)
            ' Each deleted summary leaves a row in the deleted-summaries collection pointing at
            ' it.
            Assert.Equal({s1, s2}, New ProfessorSumarioApagadoCollection().Load().Select(Function(a) a.Fk_Sumario).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub TeachersAreImportedFromTheUsersDatabaseWithTheirKeyPairs()
        Using bd = BasesDeDados.Actualizadas()
            Dim c As New TurmaDeCurso()
            Dim imp As New ImpProfessoresProfissional()
            ' The first argument cannot be read, so the check answers False, but it creates the
            ' users' tables that the import then fills (see the next test).
            Assert.False(imp.VerificaCnnUtilizadores(ConfigurationManager.ConnectionStrings("SubSonicProviderImagens").ConnectionString, UtilizadoresPorFazer()))
            Dim principal = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
            For Each p In c.Professores
                ' One RM_Utilizador row per teacher, linked by FK_Professor, with a login built
                ' from the teacher's key so that no two logins clash.
                SQL.X(principal, "INSERT INTO RM_Utilizador (FK_Professor, NomeUtilizador, Login, Password, Email, Escola) VALUES (@FK, @Nome, @Login, 'segredo', 'p@escola.pt', 1)",
                      SQL.Parameter("FK", p.Pk_Professor), SQL.Parameter("Nome", p.Nome), SQL.Parameter("Login", "prof" & p.Pk_Professor))
            Next
            ' The keys of the users already linked to a teacher, sorted, are the ones the import
            ' must map.
            Dim antigos = SQL.Q(principal, "SELECT PK_Utilizador FROM RM_Utilizador WHERE FK_Professor <> 0 ORDER BY PK_Utilizador").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()

            ' Importa returns a map from each old user key to the key of the user it made in the
            ' users' database.
            Dim pares = imp.Importa(False, Utilizadores())
            Assert.Equal(antigos, pares.Keys.OrderBy(Function(k) k))
            Dim novos = SQL.Q(Utilizadores(), "SELECT PK_Utilizador FROM Utilizador ORDER BY PK_Utilizador").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
            ' Every row now in Utilizador is one the import made, since its values equal the full
            ' sorted set.
            Assert.Equal(novos, pares.Values.OrderBy(Function(v) v))
            Assert.Equal(2, New DALIDENT.ProfessorCollection().Load().Count)
            Assert.Equal(2, New DALIDENT.LigacaoUtilizadorProfessorCollection().Load().Count)

            ' A second import finds the teachers and their links and adds nothing.
            Assert.Equal(pares, New ImpProfessoresProfissional().Importa(False, Utilizadores()))
            Assert.Equal(2, New DALIDENT.ProfessorCollection().Load().Count)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreadableUsersDatabaseGetsTheUsersTablesOnceAndFalse()
        Using bd = BasesDeDados.Actualizadas()
            Dim imp As New ImpProfessoresProfissional()
            Dim ilegivel = ConfigurationManager.ConnectionStrings("SubSonicProviderImagens").ConnectionString
            ' Users' tables that are there but empty get the default application and profiles.
            Assert.False(imp.VerificaCnnUtilizadores(ilegivel, Utilizadores()))
            ' The check added exactly one application row to tables that were present but empty.
            Assert.Equal(1, SQL.Q(Utilizadores(), "SELECT * FROM Aplicacao").Rows.Count)
            ' With the tables dropped, the same failing check creates them again.
            Assert.False(imp.VerificaCnnUtilizadores(ilegivel, UtilizadoresPorFazer()))
            Dim perfis = SQL.Q(Utilizadores(), "SELECT PerfilDaAplicacao.Nome FROM PerfilDaAplicacao INNER JOIN Aplicacao ON PerfilDaAplicacao.FK_Aplicacao = Aplicacao.PK_Aplicacao WHERE Aplicacao.Nome = 'InovarAlunos'")
            Assert.Contains("Pessoal Docente", perfis.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            ' Creating the tables adds no users.
            Assert.Equal(0, SQL.Q(Utilizadores(), "SELECT * FROM Utilizador").Rows.Count)
            ' Once made, the tables are not made again; a readable database answers True.
            Assert.False(imp.VerificaCnnUtilizadores(ilegivel, Utilizadores()))
            ' A third call with the tables present adds no second application row.
            Assert.Equal(1, SQL.Q(Utilizadores(), "SELECT * FROM Aplicacao").Rows.Count)
            ' When the first connection can be read, the check answers True.
            Assert.True(imp.VerificaCnnUtilizadores(Utilizadores(), Utilizadores()))
        End Using
    End Sub

End Class
