Imports BriteRix.DAL

' Attendance per module on a course class (TurmaDeCurso) with a third student, Carla, all three enrolled from
' 15 September 2026 in modules M1 and M2 of the first subject (5 lesson periods each; the subject's offer of 15
' hours allows 2 absences): four lessons of M1 (5 to 8 October) and two of M2 (12 and 13 October). Ana misses M1
' on the 5th unjustified, which a corrective measure recovers, and on the 6th disciplinary, and M2 on the 12th
' justified; Bruno misses M1 on the 5th and 6th and M2 on the 12th and 13th, unjustified, and a measure recovers
' the lesson of the 13th with no absence line; Carla misses nothing.
Public Class AssiduidadeModulosTests

    Friend Class Turma
        Public ReadOnly Curso As New TurmaDeCurso()
        Public ReadOnly Linhas As New List(Of List(Of Integer)) From {New List(Of Integer), New List(Of Integer)}

        Public Sub New()
            Dim ano As New AnoLectivo(AnoLectivo.Columns.Ano, TurmaDeCurso.AnoLetivo) With {.Ano = TurmaDeCurso.AnoLetivo, .Fk_Escola = 1,
                .P1DataInicio = New Date(2026, 9, 15), .P3DataFim = New Date(2027, 6, 30), .ValorMaximoFaltasParaNotas = 10}
            ano.Save("teste")
            Dim carla As New DALIDENT.IdentAluno() With {.Nome = "Carla", .Sexo = "F", .NumeroProcesso = 102}
            carla.Save("teste")
            Dim matricula As New Matricula() With {.Fk_Aluno = carla.Pk_IdentAluno, .NumeroOrdemTurma = 3}
            matricula.Save("teste")
            Curso.Alunos.Add(carla)
            Curso.Linhas.Add(New LinhaMatricula() With {.Fk_Matricula = matricula.Pk_Matricula, .Fk_OfertaTurno = Curso.Turnos(0).Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(2026, 9, 15)})
            Curso.Linhas(2).Save("teste")
            Curso.Ofertas(0).CargaHoraria = 15
            Curso.Ofertas(0).Save("teste")
            For Each d In Curso.Distribuicoes
                d.CargaHoraria = 4
                d.CargaHorariaTempos = 5
                d.Save("teste")
            Next
            For Each linha In Curso.Linhas
                Dim m As New Matricula(linha.Fk_Matricula) With {.DataMatricula = New Date(2026, 9, 15)}
                m.Save("teste")
                For i = 0 To 1
                    Dim lmm As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = linha.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = Curso.Distribuicoes(i).Pk_DistribuicaoModulo, .Nota = 0}
                    lmm.Save("teste")
                    Linhas(i).Add(lmm.Pk_LinhaMatriculaModulo)
                Next
            Next
            Dim aulas = {5, 6, 7, 8, 12, 13}.Select(Function(dia) Aula(New Date(2026, 10, dia), If(dia < 12, 0, 1))).ToArray()
            Dim recuperada = Falta(0, aulas(0), TipoFaltaEnum.Injustificada)
            Falta(0, aulas(1), TipoFaltaEnum.Disciplinar)
            Falta(0, aulas(4), TipoFaltaEnum.Justificada)
            For Each a In {0, 1, 4, 5}
                Falta(1, aulas(a), TipoFaltaEnum.Injustificada)
            Next
            Recupera(0, recuperada.Fk_ProfessorSumario, recuperada.Fk_LinhaMatriculaFalta, recuperada.Pk_TempoTipoFalta)
            Recupera(1, aulas(5).Pk_ProfessorSumario, 0, -1)
        End Sub

        ' A corrective measure of the first subject for the student that recovers the lesson (and the absence line and slot given).
        Private Sub Recupera(aluno As Integer, sumario As Integer, linhaFalta As Integer, tempoFalta As Integer)
            Dim medida As New EstatutoAlunoMedidasCorrectiva() With {.Fk_Matricula = Curso.Linhas(aluno).Fk_Matricula, .Fk_MatrizCurricular = Curso.Matrizes(0).Pk_MatrizCurricular,
                .Data = New Date(2026, 10, 20), .Modalidade = "Trabalho", .FaltasInJustificadasRecupera = 1, .FaltasJustificadasRecupera = 0}
            medida.Save("teste")
            Call New EstatutoAlunoSumarioRecupera() With {.Fk_MediaCorretiva = medida.Pk_EstatutoAlunoMedidasCorrectivas, .Fk_MedidaRecuperacao = 0, .Fk_Sumario = sumario,
                .Fk_LinhaMatriculaFalta = linhaFalta, .Fk_TempoTipoFalta = tempoFalta}.Save("teste")
        End Sub

        Private Function Aula(dia As Date, modulo As Integer) As ProfessorSumario
            Dim sumario As New ProfessorSumario() With {.DataSumario = dia, .Fk_TempoLectivo = Curso.Tempo.Pk_AnoLectivoTempoLectivo, .Fk_Turma = Curso.Turma.Pk_Turma, .Fk_OfertaTurno = Curso.Turnos(0).Pk_OfertaTurno,
                .Fk_Disciplina = Curso.Disciplinas(0).Pk_Disciplina, .Fk_DistribuicaoModulo = Curso.Distribuicoes(modulo).Pk_DistribuicaoModulo, .HoraInicio = "08:30", .HoraFim = "09:20"}
            sumario.Save("teste")
            Return sumario
        End Function

        Private Function Falta(aluno As Integer, aula As ProfessorSumario, tipo As TipoFaltaEnum) As TempoTipoFaltum
            Dim f As New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = Curso.Linhas(aluno).Pk_LinhaMatricula, .DataFalta = aula.DataSumario}
            f.Save("teste")
            Dim tempo As New TempoTipoFaltum() With {.Fk_LinhaMatriculaFalta = f.Pk_LinhaMatriculaFalta, .Fk_TipoFalta = tipo, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20", .Fk_ProfessorSumario = aula.Pk_ProfessorSumario}
            tempo.Save("teste")
            Return tempo
        End Function

        ' Each student's (student, periods, absences, percentage, limit passed) in the module, as the periodic sheets ask for it.
        Public Function Assiduidade(modulo As Integer, tipo As UtilService.TipoConfigMXPortaria235, anoPortaria235 As Integer) As Object()
            Return New FaltasService().GetAssiduidadeMatriculaModulos(1, Curso.Turma.Pk_Turma, Curso.Disciplinas(0).Pk_Disciplina, 0, Curso.Modulos(modulo).Pk_ModuloCurricular, False, False, Linhas(modulo),
                                                                      tipo, False, 1, Curso.Matrizes(0).Pk_MatrizCurricular, False, anoPortaria235) _
                .Select(Function(a) CObj((a.PK_Aluno, a.Tempos_Modulo, a.Total_Faltas, a.Assiduidade_Numerico, a._BloquearNotasPorMaximoFaltas))).ToArray()
        End Function

        ' The same for one student's modules of the subject's offer, as a student's sheet asks for them.
        Public Function AssiduidadeAluno(aluno As Integer, tipo As UtilService.TipoConfigMXPortaria235, anoPortaria235 As Integer, Optional porHoras As Boolean = False) As Object()
            Dim modulos = New MatriculaService().DaModulosMatriculaDisciplinaDosAnosTurmas(Curso.Linhas(aluno).Pk_LinhaMatricula, Curso.Ofertas(0).Pk_OfertaCurricular, Curso.Alunos(aluno).Pk_IdentAluno, Curso.Disciplinas(0).Pk_Disciplina, False, False)
            Return New FaltasService().GetAssiduidadeMatriculaModulos(1, Curso.Turma.Pk_Turma, Curso.Alunos(aluno).Pk_IdentAluno, Curso.Linhas(aluno).Fk_Matricula, Curso.Disciplinas(0).Pk_Disciplina,
                                                                      Curso.Ofertas(0).Pk_OfertaCurricular, False, modulos, tipo, False, False, anoPortaria235, porHoras) _
                .Select(Function(a) CObj((a.PK_Modulo, a.Tempos_Modulo, a.Total_Faltas, a.Assiduidade_Numerico, a._BloquearNotasPorMaximoFaltas))).ToArray()
        End Function
    End Class

    <Fact>
    Public Sub EachModuleGivesItsLessonsAbsencesPercentageAndLimitUnderPortaria235AndNot()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New Turma()
            Dim a = t.Curso.Alunos.Select(Function(x) x.Pk_IdentAluno).ToArray()
            ' Before Portaria 235 the limit is 10% of the module's periods (1): Bruno passes it in M1 alone.
            Dim porModulo = {({(a(0), 5, 1, 60.0, False), (a(1), 5, 2, 40.0, True), (a(2), 5, 0, 80.0, False)}),
                             ({(a(0), 5, 1, 20.0, False), (a(1), 5, 1, 20.0, False), (a(2), 5, 0, 40.0, False)})}
            ' Under it the limit is the subject's (2), which Bruno's three absences pass in both modules.
            Dim porCurso = {({(a(0), 5, 1, 60.0, False), (a(1), 5, 2, 40.0, True), (a(2), 5, 0, 80.0, False)}),
                            ({(a(0), 5, 1, 20.0, False), (a(1), 5, 1, 20.0, True), (a(2), 5, 0, 40.0, False)})}
            For m = 0 To 1
                Assert.Equal(porModulo(m).Cast(Of Object), t.Assiduidade(m, UtilService.TipoConfigMXPortaria235.FaltasPorCurso, 2027))
                Assert.Equal(porCurso(m).Cast(Of Object), t.Assiduidade(m, UtilService.TipoConfigMXPortaria235.FaltasPorCurso, 2018))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OneStudentsModulesAreCountedOverTheCurricularYearUnderPortaria235AndNot()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New Turma()
            Dim m = t.Curso.Modulos.Select(Function(x) x.Pk_ModuloCurricular).ToArray()
            ' Ana's disciplinary absence counts, her recovered one does not; Bruno passes the subject's limit under 235.
            Assert.Equal({CObj((m(0), 5, 1, 60.0, False)), (m(1), 5, 1, 20.0, False)}, t.AssiduidadeAluno(0, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular, 2018))
            Assert.Equal({CObj((m(0), 5, 2, 40.0, True)), (m(1), 5, 1, 20.0, False)}, t.AssiduidadeAluno(1, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular, 2027))
            Assert.Equal({CObj((m(0), 5, 2, 40.0, True)), (m(1), 5, 1, 20.0, True)}, t.AssiduidadeAluno(1, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular, 2018))
            ' In hours: 50-minute lessons and absences over the modules' 4 hours, and the subject's 10% of 15 hours.
            Assert.Equal({CObj((m(0), 5, 2, 41.0, True)), (m(1), 5, 1, 20.0, True)}, t.AssiduidadeAluno(1, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular, 2018, True))
        End Using
    End Sub

End Class
