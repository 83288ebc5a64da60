Imports GalmelioMais.Core.Utility
Imports System.Data.SqlClient
Imports BriteRix.DAL
Namespace Utility
    ''' <remarks>Classe principal para o controlo das matrículas da FCT</remarks>
    Public Class MatriculaFCT

        ''' <summary>
        ''' Member values are implicit, PraticaSimulada = 0 and Estagio = 1. Reordering or inserting
        ''' members changes the numbers that any stored or compared value relies on.
        ''' </summary>
        Public Enum NotaFCT
            'nao alterar a ordem porque a ordens dos items foi ordenada
            PraticaSimulada
            Estagio
        End Enum

        ''' <remarks>Função que devolve os dados da estrutura da FCT de um aluno de um ano</remarks>
        Public Shared Function GetEstruturaFCT(ByVal pk_Aluno As Integer, ByVal pk_AlunoAno As Integer) As DataTable
#If SILVERLIGHT Then
            ' Silverlight build: runs the procedure through the web service by name. The parameter
            ' names must match the procedure's own.
            Dim parm As WS_InovarServices.SqlParamsHelper = New WS_InovarServices.SqlParamsHelper
            parm.Add("Pk_Aluno", pk_Aluno)
            parm.Add("Pk_AlunoAno", pk_AlunoAno)
            Dim dt As DataTable = InovarServices.Web_Services.Aplicacao.ExecutaStoredProcedure("M_Matricula_GetEstruturaFCT", parm)
#Else
            ' Other builds call the data context directly, with a new context per call. Both
            ' branches must return the same columns.
            Dim db As TalkDBDataContext = New TalkDBDataContext
            Dim dt As DataTable = db.SP_Matricula_GetEstruturaFCT(pk_Aluno, pk_AlunoAno)
#End If
            Return dt
        End Function

        ''' <remarks>Função que devolve as simulações de empresas foi feita uma Hora Estágio</remarks>
        Public Shared Function GetSimulEmpresaVfHE(ByVal FK_LinhaMatriculaModulo As Integer) As DataTable
#If SILVERLIGHT Then
            ' Silverlight build: the parameter name must match the procedure's own.
            Dim parm As WS_InovarServices.SqlParamsHelper = New WS_InovarServices.SqlParamsHelper
            parm.Add("FK_LinhaMatriculaModulo", FK_LinhaMatriculaModulo)
            Dim dt As DataTable = InovarServices.Web_Services.Aplicacao.ExecutaStoredProcedure("M_FCTHorasEstagio_GetSimulEmpresaVfHE", parm)
#Else
            Dim db As TalkDBDataContext = New TalkDBDataContext
            Dim dt As DataTable = db.SP_FCTHorasEstagio_GetSimulEmpresaVfHE(FK_LinhaMatriculaModulo)
#End If
            Return dt
        End Function

    End Class

End Namespace
