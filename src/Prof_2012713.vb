Imports System.ComponentModel
Imports System.Data.SqlClient
Imports UpdatesProfissional

''' <summary>
''' Adds three courses to the database as one numbered update; Run is the interface entry point and
''' forwards to the inherited MotherRun, while the course work sits in the overridden ChildRun.
''' </summary>
Class Prof_2012713
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument of every CriaNewCursoBase call below, so all three courses
    ''' receive the same version label.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.713"

    ''' <summary>
    ''' Repeats the number held in _LogVersao; the two are separate literals, so a change to one
    ''' must be copied to the other by hand.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.713"
    End Function

    ''' <summary>
    ''' Returns a fixed constant on each read, not the time the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 9, 14, 10, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Run adds no work of its own; pkEscola is forwarded unchanged.
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' All three courses share the same curricular suffix, the same portaria text and True for
    ''' cursoDoTipoUC.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' Each course takes its own internal code, reference code and integer reference. The
        ' integer does not always repeat the reference digits (212373 against "212RA206"), so both
        ' values are given rather than derived from each other.
        CriaNovoCursoInterpreteDancaContemporanea("Intérprete de Dança Contemporânea", vigenciaCurricular, 90221, 212, "212RA206", 212373, True, portaria)
        ' Internal codes run 90220 to 90222, but the calls are not in code order: the dance course
        ' (90221) is created before this one (90220).
        CriaNovoCursoTecnicoProducaoTecnologiasMusica("Técnico/a de Produção e Tecnologias da Música", vigenciaCurricular, 90220, 212, "212RA209", 212362, True, portaria)
        ' Unlike the music and dance courses, this course uses area 225, matching its "225RA217"
        ' reference prefix.
        CriaNovoCursoTecnicoConservacaoRestauroPatrimonio("Técnico/a de Conservação e Restauro do Património Cultural Móvel e Integrado", vigenciaCurricular, 90222, 225, "225RA217", 225217, True, portaria)
    End Sub

    ''' <summary>
    ''' The three creation methods share one signature and one body shape; only the scientific
    ''' discipline list differs.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProducaoTecnologiasMusica(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        ' Every course in this update totals 500 scientific hours, here 200 + 200 + 100.
        Dim ListaDiscCientificas As List(Of DiscCientifica) = New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Fisica, 100)
        }

        ' The stored name is the course title followed by the vigenciaCurricular text; the
        ' provider name is a literal repeated in each method.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, ListaDiscCientificas, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' The only course here with EstudoMovimento and PsicologiaSociologia, and the only one with no
    ''' Matematica entry.
    ''' </summary>
    Private Sub CriaNovoCursoInterpreteDancaContemporanea(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        ' 100 + 200 + 200 = 500 hours, the same total as the other courses.
        Dim ListaDiscCientificas As List(Of DiscCientifica) = New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.EstudoMovimento, 100),
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.PsicologiaSociologia, 200)
        }

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, ListaDiscCientificas, portaria, _LogVersao)
    End Sub

    ''' <summary>
    ''' Uses FisicaEQuimica where the music course uses Fisica, and gives Matematica 100 hours
    ''' instead of 200.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoConservacaoRestauroPatrimonio(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        ' 200 + 200 + 100 = 500 hours.
        Dim ListaDiscCientificas As List(Of DiscCientifica) = New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200),
            New DiscCientifica(Disciplina.Matematica, 100)
        }

        ' Same call as in the other two methods, with area 225 passed through from ChildRun.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, ListaDiscCientificas, portaria, _LogVersao)
    End Sub

End Class
