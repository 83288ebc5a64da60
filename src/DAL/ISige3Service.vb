' Declares operations that take a service URL plus school, school-year, user and IP values to push
' class and student data to SIGE3, check a SIGE3 SOAP client connection, and read or save a
' DTOConfigEscalaoSIGE3 keyed by school and school year. The escalão configuration that
' DaEquivalenciaEscaloesSIGE3 returns is the same type the two create methods accept.
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Shared

Namespace DAL
Public Interface ISige3Service
    ''' <summary>
    ''' Takes the whole list of turmas and returns a count paired with a text, whereas CreateUser
    ''' works on one turma and aluno and returns an Integer only.
    ''' </summary>
    Function CreateUsers(ByVal url As String, ByVal ListaT As List(Of DTOTurmas), ByVal ExportarEscaloesSase As Boolean, ByVal ExportarAutorizacaoSaida As Boolean, ByVal IDEscola As Integer, ByVal AnoLectivo As Integer, ByVal DTOEquivEsc As DTOConfigEscalaoSIGE3, ByVal AtualizarFoto As Boolean, ByVal Utilizador As String, ByVal EnderecoIP As String, ByVal PBar As ProgressReporter) As Tuple(Of Integer, String)
    Function CreateUser(ByVal url As String, ByVal PKTurma As Integer, ByVal PKALuno As Integer, ByVal IDEscola As Integer, ByVal AnoLectivo As Integer, ByVal DTOEquivEsc As DTOConfigEscalaoSIGE3, ByVal ExportarEscaloesSase As Boolean, ByVal ExportarAutorizacaoSaida As Boolean, ByVal AtualizarFoto As Boolean, ByVal ExportaHorarioAluno As Boolean, ByVal Utilizador As String, ByVal EnderecoIP As String, ByVal PBar As ProgressReporter) As Integer
    Function ColocaAlunosSemTurma(ByVal url As String, ByVal AnoLectivo As Integer, ByVal Utilizador As String, ByVal EnderecoIP As String) As Boolean
    Function VerificaLigacaoWebServiceSigeOK(ByVal ws As Sige3ws36.SIGE3WebServiceSoapClient) As Boolean
    Function DaEquivalenciaEscaloesSIGE3(ByVal IDEscola As Integer, ByVal AnoLectivo As Integer) As DTOConfigEscalaoSIGE3
    Sub GravaEquivalenciaEscaloesSIGE3(ByVal IDEscola As Integer, ByVal AnoLectivo As Integer, ByVal D As DTOConfigEscalaoSIGE3, ByVal UtilizadorLOG As String)
End Interface
End Namespace
