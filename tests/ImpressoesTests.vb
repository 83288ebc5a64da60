Imports BriteRix.DAL

Public Class ImpressoesTests

    <Fact>
    Public Sub TheGenderChartCountsTheClassTwoAndTwoAndLoadReadsWhatTheLastRefreshStored()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Refresh computes and stores the chart data for the school year; Load only reads what
            ' was stored, as the second half of this test shows.
            BriteRix.GraficoDistribuicaoGeneroProfissional.Refresh(TurmaDeQuatro.AnoLetivo)
            Dim linha = BriteRix.GraficoDistribuicaoGeneroProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            Assert.Equal("(10) A", linha.Turma)
            Assert.Equal("Técnico de Informática", linha.Curso)
            ' Each count receives the same one-item list {"--"}, and with the fixture's four
            ' students the class splits into two male and two female.
            Assert.Equal(2, linha.ContaMasculinos(New List(Of String) From {"--"}))
            Assert.Equal(2, linha.ContaFemininos(New List(Of String) From {"--"}))
            ' Two of four is 50.00; replacing the comma lets the check pass whatever decimal
            ' separator the culture uses.
            Assert.Equal("50.00", linha.PercentagemFeminino(New List(Of String) From {"--"}).Replace(",", "."))

            ' A fifth student counts only after the next Refresh.
            Dim ident As New DALIDENT.IdentAluno() With {.Nome = "Eva", .Sexo = "F", .NumeroProcesso = 200}
            ident.Save("teste")
            Dim matricula As New Matricula() With {.Fk_Aluno = ident.Pk_IdentAluno}
            matricula.Save("teste")
            ' Eva is enrolled through a line on the class's shift with situation 1, as the other
            ' students are.
            Call New LinhaMatricula() With {.Fk_Matricula = matricula.Pk_Matricula, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_SituacaoMatricula = 1}.Save("teste")
            ' This Load comes before any new Refresh, so the stored data still counts two girls.
            Dim antes = BriteRix.GraficoDistribuicaoGeneroProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            Assert.Equal(2, antes.ContaFemininos(New List(Of String) From {"--"}))
            BriteRix.GraficoDistribuicaoGeneroProfissional.Refresh(TurmaDeQuatro.AnoLetivo)
            Dim depois = BriteRix.GraficoDistribuicaoGeneroProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            ' After Refresh, Eva brings the count of girls to three.
            Assert.Equal(3, depois.ContaFemininos(New List(Of String) From {"--"}))
        End Using
    End Sub

    <Fact>
    Public Sub TheClassManagementMapListsTheClassGradesPerSubjectAndModule()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            BriteRix.MapaGestaoTurmaProfissional.Refresh(TurmaDeQuatro.AnoLetivo)
            Dim linha = BriteRix.MapaGestaoTurmaProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single()
            Assert.Equal("(10) A", linha.Turma)
            ' Both Single calls hold because, at this point, the class has one subject coded PSI
            ' with one module.
            Dim modulo = linha.Disciplinas.Single(Function(d) d.Disciplina = "PSI").Modulos.Single()
            Assert.Equal("M1", modulo.Modulo)
            Assert.Equal({"Ana", "Bruno", "Carla", "Duarte"}, modulo.Notas.OrderBy(Function(n) n.Aluno).Select(Function(n) n.Aluno))
            ' All four students graded in the only module gives 100.00 percent approved; the comma
            ' is replaced as in the test above.
            Assert.Equal("100.00", linha.Disciplinas(0).PercentagemAprovados().Replace(",", "."))

            ' A later module that Ana has no grade in stays empty in her report row, and a subject
            ' without a training component is still mapped.
            Dim m2 As New ModuloCurricular() With {.Numero = 2, .Codigo = "M2", .Designacao = "Estruturas", .CargaHoraria = 30, .Fk_Escola = 1}
            m2.Save("teste")
            ' M2 is distributed to the class's curricular offer as its second module.
            Dim dm2 As New DistribuicaoModulo() With {.Fk_OfertaCurricular = turma.OfertaCurricular.Pk_OfertaCurricular, .Fk_ModuloCurricular = m2.Pk_ModuloCurricular, .Ordem = 2, .Numero = 2, .CargaHoraria = 30}
            dm2.Save("teste")
            ' Skip(1) leaves out the first line, Ana's, so only the other three students get a
            ' grade of 15 in M2.
            For Each l In turma.Linhas.Skip(1)
                Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = l.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = dm2.Pk_DistribuicaoModulo, .Nota = 15, .Fk_SituacaoModulo = 1}.Save("teste")
            Next
            ' Removing the class's training component is what makes the mapped subject one without
            ' a component.
            ComponenteFormacao.Destroy(turma.Componente.Pk_ComponenteFormacao)
            ' The per-class report is looked up by the class label "(10) A", and its table is
            ' filtered with a DataTable Select expression.
            Dim ana = BriteRix.MapaGestaoTurmaProfissional.GetDados(TurmaDeQuatro.AnoLetivo).ToReportPorTurma()("(10) A").Select("Nome = 'Ana'").Single()
            ' Columns are named by module code and then subject code; Ana's M2 cell is an empty
            ' string, not a null.
            Assert.Equal({"11", ""}, {ana("M1-PSI"), ana("M2-PSI")})
        End Using
    End Sub

    <Fact>
    Public Sub P113ListsTheDisciplinaryProcessesOfTheClass()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim motivo As New DALIDENT.MotivoDisciplinar() With {.Codigo = "A1", .Descricao = "Agressão", .Fk_Escola = 1}
            motivo.Save("teste")
            Dim pena As New DALIDENT.PenaDisciplinar() With {.Codigo = "S", .Descricao = "Suspensão", .Fk_Escola = 1}
            pena.Save("teste")
            ' One disciplinary record for Bruno in this class, with one motive and one penalty.
            Call New DALIDENT.RegistoDisciplinar() With {.NumProcessoDisciplinar = "1/2026", .AnoLetivo = TurmaDeQuatro.AnoLetivo, .Fk_Aluno = turma.Alunos(1).Pk_IdentAluno,
                .Fk_Matricula = turma.Matriculas(1).Pk_Matricula, .Fk_Turma = turma.Turma.Pk_Turma, .DataOcorrencia = New Date(2026, 11, 3),
                .Fk_MotivoDisciplinar = motivo.Pk_MotivoDisciplinar, .Fk_PenaDisciplinar = pena.Pk_PenaDisciplinar, .DataPena = New Date(2026, 11, 10)}.Save("teste")

            Dim p As New BriteRix.Impressao.P113(turma.Turma.Pk_Turma)
            ' The motive's description fills the Tipificacao column of the processes table.
            Assert.Equal("Agressão", p.ProcessosDisciplinares.Rows.Cast(Of DataRow).Single()("Tipificacao"))
            ' The occurrence count comes back as the string "1", not as a number.
            Assert.Equal("1", p.ProcessosDisciplinares.Rows(0)("NumOcorrenciasNaSala"))
            ' The penalty table carries the penalty's own description under the same column name.
            Assert.Equal("Suspensão", p.PemasDisciplinares.Rows.Cast(Of DataRow).Single()("Tipificacao"))
            ' Only the student named in the record is listed as involved.
            Assert.Equal("Bruno", p.AlunosEnvolvidos.Rows.Cast(Of DataRow).Single()("Nome"))
        End Using
    End Sub

End Class
