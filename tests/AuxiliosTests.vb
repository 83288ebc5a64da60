Imports BriteRix.DAL

Public Class AuxiliosTests

    <Fact>
    Public Sub DeletingDuplicateEnrolmentLinesKeepsTheGradedLineAndTheOtherStudents()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Ana's enrolment has a second line in the same shift, with module M1 ungraded.
            Dim duplicada As New LinhaMatricula() With {.Fk_Matricula = turma.Matriculas(0).Pk_Matricula, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(2026, 9, 15)}
            duplicada.Save("teste")
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = duplicada.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = turma.DistribuicaoModulo.Pk_DistribuicaoModulo}.Save("teste")

            Call New AuxiliosService().DeleteLinhasMatriculasDuplicadas({turma.Turma.Pk_Turma}.ToList())

            Dim linhas = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatricula.Schema).ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)))
            Assert.Equal(turma.Linhas.Select(Function(l) l.Pk_LinhaMatricula).OrderBy(Function(x) x), linhas.OrderBy(Function(x) x))
            Assert.Equal(4, DB.Select().From(LinhaMatriculaModulo.Schema).GetRecordCount())
        End Using
    End Sub

End Class
