' Runs step 2012.599: Run delegates to the inherited MotherRun, and ChildRun holds this version's
' work. For each matching course it resolves a base curriculum matrix from the course and fixed
' arguments, then passes that matrix id to VerificaModulosFQCursoTCC.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Friend Class Prof_2012599
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.599"

    Public Overrides Function Version() As String
        Version = "2012.599"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 2, 10, 18, 10, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Matching both the code and its negative includes a course stored with either sign.
        Dim strSql = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso in (90016,-90016))"
        Dim dt = SQL.Q([Shared].BdItem.SubSonicProvider, strSql, SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            Dim pkCurso = r.[Try]("PK_Curso", 0)

            Dim pkMatrizCurricularBase = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", pkCurso, 316, 14)
            Actualizacoes_Funcoes2.VerificaModulosFQCursoTCC(pkMatrizCurricularBase, True, 133)

        Next

    End Sub

End Class
