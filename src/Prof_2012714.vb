' Adds one course to the catalogue as a database update step. Run passes the school key to the
' inherited MotherRun. The ChildRun override fixes the course name, the validity text, the codes
' and the legal reference, then hands them to CriaNovoCursoMusicoInterprete. That method builds
' the course's scientific subjects with their hours and passes everything, with the log label, to
' Utils.CriaNewCursoBase.
Imports System.Data.SqlClient
Imports UpdatesProfissional

Class Prof_2012714
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log label given to Utils.CriaNewCursoBase as its last argument.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.714"

    Public Overrides Function Version() As String
        Return "2012.714"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 9, 14, 17, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        CriaNovoCursoMusicoInterprete("Músico Intérprete", vigenciaCurricular, 90223, 212, "212RA208", 212208, True, portaria)
    End Sub

    Private Sub CriaNovoCursoMusicoInterprete(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        ' Three scientific subjects totalling 500 hours (200 + 150 + 150).
        Dim ListaDiscCientificas As List(Of DiscCientifica) = New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.TeoriaAnaliseMusical, 150),
            New DiscCientifica(Disciplina.FisicaDoSom, 150)
        }

        ' The course name is nomeCurso, a space, then vigenciaCurricular.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, ListaDiscCientificas, portaria, _LogVersao)
    End Sub

End Class
