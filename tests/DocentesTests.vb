Imports System.Web.Security
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core

' The teachers: saved through ProfessorService, they show in the main database's lists; a
' login linked to an identification teacher, and the web service's teachers, give that teacher's name.
' New teachers saved with a login get an account in the sign-in service, its role and a link.
Public Class DocentesTests

    Private Shared ReadOnly Property Utilizadores As String
        Get
            Return System.Configuration.ConfigurationManager.AppSettings("ConexaoUtilizadores")
        End Get
    End Property

    ' A teacher of the identification database alone, as the other application keeps it.
    Private Shared Function Docente(nome As String) As DALIDENT.Professor
        Dim d As New DALIDENT.Professor(0) With {.Nome = nome, .NumeroContribuinte = "123", .Fk_Escola = 1, .Apagado = False}
        d.Save("teste")
        Return d
    End Function

    <Fact>
    Public Sub SavedTeachersAreListedAndNamedUnderTheKeysThatTheSaveGave()
        Using bd = BasesDeDados.Actualizadas()
            Dim lista As New List(Of DTOProfessores)
            For Each nome In {"Ana Lopes", "Rui Sousa"}
                lista.Add(New DTOProfessores(nome, "", "111", "", 1, 0, "", "", "", "", False))
            Next

            ' The login is the identification number, blank here: no account is made.
            Assert.Empty(New ProfessorService().GravaProfessor(lista, "", "", True, False, "admin", "10.0.0.5"))

            Dim chaves = lista.Select(Function(p) p.PK_Professor).ToList()
            Assert.Equal(lista.Select(Function(p) (p.PK_Professor, p.Nome)), New ProfessorService().DaListaProfessores(1).Select(Function(p) (p.PK_Professor, p.Nome)).OrderBy(Function(p) p.Nome))
            Assert.Equal("Rui Sousa", UtilService.HashNomesProfessores(chaves)(chaves(1)))
        End Using
    End Sub

    <Fact>
    Public Sub ALoginLinkedToATeacherIsNamedAfterTheTeacherInTheUsersAndTheDaysAccesses()
        Using bd = BasesDeDados.Actualizadas()
            SQL.X(Utilizadores, "INSERT INTO Utilizador (Login) VALUES ('joao.dias')", SQL.EmptyParam)
            Dim joao = Docente("João Dias")
            Call New DALIDENT.LigacaoUtilizadorProfessor() With {.Fk_Utilizador = 1, .Fk_Professor = joao.Pk_Professor}.Save("teste")
            Dim s As New UtilizadoresService()
            s.GravaRegistoEntradaUtilizador(1, "Professor", "10.0.0.5")

            Assert.Equal("João Dias", s.DaListaUtilizadoresUsaramPrograma(Utilizadores)(1))
            Assert.Equal("João Dias", s.DaListaAcessosUtilizador(Date.Today, Utilizadores).Single().Nome_Utilizador)
        End Using
    End Sub

    <Fact>
    Public Sub TheWebServiceGivesTheIdentificationTeachersOfTheKeys()
        Using bd = BasesDeDados.Actualizadas()
            Dim ana = Docente("Ana Lopes")
            Docente("Rui Sousa")

            Dim dados = New ProfessorWebServise().GetDadosDocentes(New List(Of Integer) From {ana.Pk_Professor}).Single()

            Assert.Equal((ana.Pk_Professor, "Ana Lopes", "Ana Lopes"), (dados.PK_Professor, dados.Nome, dados.NomeReduzido))
        End Using
    End Sub

    <Fact>
    Public Sub NewTeachersGetEachALoginWithTheTeachersRoleAndLinkAndATakenLoginIsLeftAlone()
        Using bd = BasesDeDados.Actualizadas()
            ' The sign-in stand-in keeps its logins for the run: this test hands in its own, so that other tests
            ' see none of them, and the role stand-in's roles go to logins that no other test uses.
            Dim anterior = BasesDeDados.TrocaSignIn(New SignIn.StandInMembershipProvider())
            Try
                Dim lista As New List(Of DTOProfessores)
                For Each nome In {"Ana Lopes", "Rui Sousa"}
                    lista.Add(New DTOProfessores(nome, "", Guid.NewGuid().ToString("N"), "", 1, 0, "", "", "", "", False))
                Next
                Dim docentes As New DocenteService()

                ' The login and the password are the tax number.
                Dim contas = New ProfessorService().GravaProfessor(lista, "", "", False, False, "admin", "10.0.0.5")

                Dim chaves = lista.Select(Function(p) CInt(Membership.GetUser(p.NumeroContribuinte).ProviderUserKey)).ToList()
                Assert.Equal(chaves.Zip(lista, Function(c, p) (c, p.Nome)), contas.Select(Function(c) (c.Key, c.Value)))
                Assert.All(lista, Sub(p) Assert.True(docentes.VerificaSeDocenteTemUtilizador(p.PK_Professor)))
                Assert.All(lista, Sub(p) Assert.True(Roles.IsUserInRole(p.NumeroContribuinte, "Pessoal Docente")))

                ' A login that is taken gets no account and no link to the new teacher.
                Dim terceiro As New DTOProfessores("Eva Reis", "", Guid.NewGuid().ToString("N"), "", 1, 0, "", "", "", "", False)
                Assert.Empty(New ProfessorService().GravaProfessor(New List(Of DTOProfessores) From {terceiro}, lista(0).NumeroContribuinte, "", False, False, "admin", "10.0.0.5"))
                Assert.False(docentes.VerificaSeDocenteTemUtilizador(terceiro.PK_Professor))

                ' An access of a login made this way is listed under its teacher's name.
                Dim s As New UtilizadoresService()
                s.GravaRegistoEntradaUtilizador(chaves(1), "Professor", "10.0.0.5")
                Assert.Equal("Rui Sousa", s.DaListaAcessosUtilizador(chaves(1), Utilizadores).Single().Nome_Utilizador)
            Finally
                BasesDeDados.TrocaSignIn(anterior)
            End Try
        End Using
    End Sub

End Class
