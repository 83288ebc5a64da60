' Selects the courses whose CodigoInternoCurso is 90033 or -90033. For each one, it passes the
' course key and the fixed values 316 and 14 to DaIDMatrizPeloCursoDisciplina, then hands that
' result, with True and 133, to VerificaModulosFQCursoTCC. Run forwards pkEscola to the inherited
' MotherRun, and Version gives this update's number.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012593
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.593"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.593"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 11, 11, 16, 40, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Dim s As String

        s = "SELECT PK_Curso " &
            "FROM C_Curso " &
            "WHERE (CodigoInternoCurso in (90033,-90033))"

        Dim dt = SQL.Q(BdItem.SubSonicProvider, s, SQL.EmptyParam)

        For Each dr As DataRow In dt.Rows
            Actualizacoes_Funcoes2.VerificaModulosFQCursoTCC(Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", dr.Try("PK_Curso", 0), 316, 14), True, 133)
        Next

    End Sub


End Class
