Imports System.Web.Security

Namespace DAL
''' <summary>
''' The school's teachers as the identification database keeps them (D_Professor), and their link
''' to a login (D_LigacaoUtilizadorProfessor). ProfessorService.GravaProfessor saves through it.
''' </summary>
Public Class DocenteService

    ''' <summary>
    ''' Saves the teacher of the DTO, a new one when PK_Professor is 0, and returns its key.
    ''' </summary>
    Public Function GravaDocente(OProfessor As DALDTOs.DTOProfessores, Utilizador As String, EnderecoIP As String) As Integer
        Dim Docente As New DALIDENT.Professor(OProfessor.PK_Professor)
        Docente.Nome = OProfessor.Nome
        Docente.NomeReduzido = OProfessor.NomeReduzido
        Docente.NumeroContribuinte = OProfessor.NumeroContribuinte
        Docente.Email = OProfessor.Email
        Docente.Fk_Escola = OProfessor.FK_Escola
        Docente.Telefone = OProfessor.Telefone
        Docente.NumID = OProfessor.NumeroIdentificacao
        Docente.ProfessorExternoEscola = OProfessor.Professor_Externo
        If Docente.IsNew Then Docente.Apagado = False
        Docente.Save(Utilizador & EnderecoIP)
        ' The main database's lists read P_Professor: its copy is kept under the same key, as the MISI support tool makes it.
        Call New AuxiliosService().UpdateDocentesEscolasExportamMISI_Dordazo()
        Return Docente.Pk_Professor
    End Function

    Public Function VerificaSeDocenteTemUtilizador(IDProfessor As Integer) As Boolean
        Return Not New DALIDENT.LigacaoUtilizadorProfessor(DALIDENT.LigacaoUtilizadorProfessor.Columns.Fk_Professor, IDProfessor).IsNew
    End Function

    Public Sub CriaLigacaoEntreUtilizadorEProfessor(IDUtilizador As Object, IDProfessor As Integer, Utilizador As String, EnderecoIP As String)
        Dim Ligacao As New DALIDENT.LigacaoUtilizadorProfessor()
        Ligacao.Fk_Utilizador = CInt(IDUtilizador)
        Ligacao.Fk_Professor = IDProfessor
        Ligacao.Save(Utilizador)
    End Sub

End Class

''' <summary>
''' The school's logins, through the host's membership provider (System.Web.Security.Membership).
''' </summary>
Public NotInheritable Class GalmelioMembership

    Private Sub New()
    End Sub

    Public Shared Function GetUser(Login As String) As MembershipUser
        Return Membership.GetUser(Login)
    End Function

    ''' <summary>The login whose key (ProviderUserKey: the users' ID, D_LigacaoUtilizadorProfessor.FK_Utilizador) is given.</summary>
    Public Shared Function GetUser(ProviderUserKey As Object) As MembershipUser
        Return Membership.GetUser(ProviderUserKey)
    End Function

    Public Shared Function CreateUser(Login As String, Password As String, Email As String) As MembershipUser
        Return Membership.CreateUser(Login, Password, Email)
    End Function

End Class
End Namespace
