' Database update step that creates one new technical course, Auxiliar de Saúde. Run forwards the
' school key to the inherited MotherRun. ChildRun, which overrides the base member, sets the
' shared suffix and portaria text and calls the course builder. The builder assembles three
' scientific disciplines and passes them, the received arguments and _LogVersao to
' CriaNewCursoBase.
Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports GalmelioMais.Core.Extensions
Imports Utils = BriteRix.Utils

Class Prof_2012695
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label given to CriaNewCursoBase as its last argument; it carries the same number that
    ''' Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.695"

    Public Overrides Function Version() As String
        Return "2012.695"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 7, 8, 12, 59, 0)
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
        ' "729RA250" and 729250 agree by area * 1000 + number: 729 * 1000 + 250 = 729250. The
        ' internal code of the new course is 90207, and the UC-type flag is True.
        Me.CriaNovoCursoTecnicoAuxiliarSaude("Técnico/a Auxiliar de Saúde", descricaoCursoSuporte, 90207, 729, "729RA250", 729250, True, portaria)

    End Sub


    Private Sub CriaNovoCursoTecnicoAuxiliarSaude(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)
        Dim discCientifica As List(Of DiscCientifica)

        ' Matematica 200, FisicaEQuimica 150 and Biologia 150, totalling 500. The list is built
        ' fresh on each call of this method.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 200),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 150),
                                           New DiscCientifica(Disciplina.Biologia, 150)
                                                          }

        ' The name passed is nomeCurso and vigenciaCurricular joined by one space through string
        ' interpolation.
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
