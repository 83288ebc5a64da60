Imports BriteRix.DAL

' Values written under one name and read back under another: each test makes the value through
' the job that writes it and reads it back through the job that reads it.
Public Class NomesTests

    <Fact>
    Public Sub ASubjectCreatedByTheSupportToolIsListedAmongTheManuallyCreatedSubjects()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeCurso()

            Call New AuxiliosService().CriaNovaDisciplinaNoCurso(1, TurmaDeCurso.AnoLetivo, turma.Curso.Pk_Curso, "Robótica", "ROB", 100, 3, New List(Of DALDTOs.DTOModulosDisciplina), 1)

            Dim criadas = New AuxiliosServiceNew().GetDisciplinasCriadasManualmente(TurmaDeCurso.AnoLetivo)
            Assert.Equal({"Robótica"}, criadas.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Disciplina"))).Distinct())
        End Using
    End Sub

    <Fact>
    Public Sub TheListOfDeletedAbsencesFindsTheStudentInTheIdentificationDatabaseTheConfigNames()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeCurso()
            Call New ApagouFaltaAluno() With {.Fk_LinhaMatricula = turma.Linhas(0).Pk_LinhaMatricula, .Fk_TipoFalta = 1, .Tempo = 1, .DataFalta = New Date(2026, 10, 5), .HoraInicio = "08:30", .HoraTermo = "09:20"}.Save("teste")

            Dim apagadas = New FaltasService().GetListaFaltasApagadas(New Date(2026, 10, 1), New Date(2026, 10, 31), False)

            Assert.Equal({"10##A##Matemática##Ana"}, apagadas.Select(Function(f) f.Nome_Disciplina))
        End Using
    End Sub

End Class
