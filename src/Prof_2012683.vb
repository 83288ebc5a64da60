' Creates a new course and then its unit-area structure. The course name is the title followed by
' the validity text. Two science subjects and the portaria text go with it into
' Utils.CriaNewCursoBase, and afterwards AREA_UC_481.CriaAreaUC_481_481RA118 runs with the same
' log tag. Both steps happen in that order inside ChildRun.
Imports System.Linq
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Strings
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Modelo.Ficheiros

Imports InovarMais.ENTITIES
Imports System.Data.SqlClient
Imports UpdatesProfissional
Imports GalmelioMais.Core.Modelo.TipoDadosEnum

Friend Class Prof_2012683
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.683"

    Public Overrides Function Version() As String
        Return "2012.683"
    End Function


    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 3, 3, 16, 45, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run


        MotherRun(pkEscola)


    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Dim VigenciaCurricular As String = " (A Partir De 2025/2026)"
        Dim portaria As String = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' Passes internal course code 90147, area 481, reference "481RA118" together with its
        ' numeric form 481118, and True for a course of the UC type.
        CriaNovoCursoTecnicoSistemasComputRedes("Técnico/a de Sistemas de Computação e Redes", VigenciaCurricular, 90147, 481, "481RA118", 481118, True, portaria)
        AREA_UC_481.CriaAreaUC_481_481RA118(_LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoSistemasComputRedes(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)

        ' Mathematics is paired with 300 and FisicaEQuimica with 200.
        Dim listDisciplinas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        ' The string "SubSonicProvider" is passed as is, and the course name is the title and the
        ' validity text joined by one added space.
        Utils.CriaNewCursoBase("SubSonicProvider", String.Format("{0} {1}", nomeCurso, vigenciaCurricular), codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, listDisciplinas,
                               portaria, _LogVersao)

    End Sub

End Class
