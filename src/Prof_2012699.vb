' Database update step that registers a new aeronautical production course and renames an existing
' one. Run passes control to the inherited MotherRun. The overridden ChildRun first builds the new
' course through Utils.CriaNewCursoBase, then rewrites the name stored for internal code 90210.
' The rename goes through the default connection string of the SubSonicProvider data service
' rather than a BdItem value.
Imports GalmelioMais.Core
Imports BriteRix.DAL
Imports SubSonic


Friend Class Prof_2012699
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.699"
    Public Overrides Function Version() As String
        Return "2012.699"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 7, 20, 18, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' "521RA181" and 521181 are one reference with RA dropped, and 521 is its leading area
        ' prefix.
        CriaNovoCursoTecnicoProducaoAeronautica("Técnico/a de Produção Aeronáutica - Montagem de Estruturas", vigenciaCurricular, 90211, 521, "521RA181", 521181, True, portaria)
        ' The new name is a literal in the SQL. Rows coded 90210 or -90210 both receive it, and a
        ' rerun writes the same value again.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "UPDATE C_Curso SET Nome = 'Técnico/a de Viticultura, Enologia e Enoturismo (A Partir De 2025/2026)' WHERE codigointernocurso IN (90210, -90210)", SQL.EmptyParam)
    End Sub

    Private Sub CriaNovoCursoTecnicoProducaoAeronautica(ByVal nomeCurso As String, ByVal vigenciaCurricular As String, ByVal codigoInternoNovoCurso As Integer, ByVal areaFormacaoUFCD As Integer, ByVal codigoReferenciaUFCD As String, ByVal codigoReferenciaUFCDInt As Integer, ByVal cursoDoTipoUC As Boolean, ByVal portaria As String)
        Dim disciplinasCurso As New List(Of DiscCientifica)
        disciplinasCurso.Add(New DiscCientifica(Disciplina.Matematica, 300))
        disciplinasCurso.Add(New DiscCientifica(Disciplina.FisicaEQuimica, 200))

        Utils.CriaNewCursoBase(
            "SubSonicProvider",
            $"{nomeCurso} {vigenciaCurricular}",
            codigoInternoNovoCurso,
            areaFormacaoUFCD,
            codigoReferenciaUFCD,
            codigoReferenciaUFCDInt,
            cursoDoTipoUC,
            disciplinasCurso,
            portaria,
            _LogVersao)
    End Sub
End Class
