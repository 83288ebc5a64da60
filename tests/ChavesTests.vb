Imports BriteRix.DAL

' The older update steps link modules to the installation catalogue's curriculum rows by their
' keys (e.g. the FCT modules to row 323); the rows that the steps create themselves must not take
' those keys on fresh databases.
Public Class ChavesTests

    <Fact>
    Public Sub AStepCreatedCurriculumRowCarriesOnlyTheLinksOfItsOwnStep()
        Using bd = BasesDeDados.Actualizadas()
            Dim redes = New CursoCollection().Where(Curso.Columns.Nome, "Técnico de Redes Elétricas (A Partir De 2015/2016)").Load().Single()
            Dim matematica = New MatrizCurricularCollection().Where(MatrizCurricular.Columns.Fk_Curso, redes.Pk_Curso).
                Where(MatrizCurricular.Columns.Fk_Disciplina, CInt(Disciplina.Matematica)).Load().Single()

            Dim ligacoes = New ModuloDisciplinaCollection().Where(ModuloDisciplina.Columns.Fk_MatrizCurricular, matematica.Pk_MatrizCurricular).Load()
            Assert.NotEmpty(ligacoes)
            Assert.All(ligacoes, Sub(l) Assert.Equal(matematica.CreatedBy, l.CreatedBy))
        End Using
    End Sub

End Class
