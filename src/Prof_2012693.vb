' Database update step that creates one new technical course, Contabilidade. Run forwards the
' school key to the inherited MotherRun. ChildRun, which overrides the base member, sets the name
' suffix and the portaria text and calls CriaNovoCursoTecnicoContabilidade. That method builds the
' scientific-discipline list and hands it, with the arguments and _LogVersao, to CriaNewCursoBase.
Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports GalmelioMais.Core.Extensions
Imports Utils = BriteRix.Utils

Class Prof_2012693
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed as the last argument to CriaNewCursoBase; it carries the same number as
    ''' Version().
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.693"

    Public Overrides Function Version() As String
        Return "2012.693"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 7, 1, 9, 52, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim descricaoCursoSuporte As String
        Dim portaria As String

        '--------------------------------------------------------------------------------
        '   Cursos a criar (Março/abril 2026)
        '--------------------------------------------------------------------------------
        descricaoCursoSuporte = " (A Partir De 2025/2026)"
        portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' The reference code "344RA112" and its integer form follow area * 1000 + number: 344 *
        ' 1000 + 112 = 344112. The value 90206 is the internal code of the new course.
        Me.CriaNovoCursoTecnicoContabilidade("Técnico/a de Contabilidade", descricaoCursoSuporte, 90206, 344, "344RA112", 344112, True, portaria)

    End Sub


    Private Sub CriaNovoCursoTecnicoContabilidade(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)
        Dim discCientifica As List(Of DiscCientifica)

        ' Two disciplines here instead of three: Matematica 300 and Economia 200, totalling 500.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 300),
                                           New DiscCientifica(Disciplina.Economia, 200)
                                                          }

        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub
End Class
