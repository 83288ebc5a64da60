Imports BriteRix.DAL
Imports Criterios = BriteRix.CriteriosServices

' A school's assessment domains and their criteria, kept through SisoDb.
Public Class DominiosTests

    Private Const Ano As Integer = 2026

    Private Shared Function NovoDominio(disciplina As Integer, designacao As String, ordem As Integer, Optional abreviatura As String = "") As Dominio
        Dim d As New Dominio() With {.Fk_Disciplina = disciplina, .Fk_Grupo = 0, .AnoLetivo = Ano, .Designacao = designacao, .Abreviatura = abreviatura, .Ordem = ordem}
        Call New DominiosService().Save(d, "teste")
        Return d
    End Function

    Private Shared Function Disciplina(id As Integer) As Criterios.rDisciplina
        Return New Criterios.rDisciplina() With {.idDisciplina = id, .idGrupo = 0}
    End Function

    Private Shared Sub Pesos(c As Criterios.Criterio, p10 As Double, p11 As Double, p12 As Double)
        c.Peso10 = p10
        c.Peso11 = p11
        c.Peso12 = p12
    End Sub

    Private Shared Function PesosDe(c As Criterios.Criterio) As Double()
        Return {c.Peso10, c.Peso11, c.Peso12}
    End Function

    <Fact>
    Public Sub DomainsComeBackInOrdemForTheirOwnSubjectOnly()
        Using bd = BasesDeDados.Actualizadas()
            NovoDominio(1, "Testes", 2)
            NovoDominio(2, "Projecto", 1)
            NovoDominio(1, "Atitudes", 3)
            NovoDominio(1, "Trabalhos", 1)
            Dim s As New DominiosService()

            Assert.Equal({"Trabalhos", "Testes", "Atitudes"}, s.GetDominios(Ano, 1, 0).Select(Function(d) d.Designacao))
            Assert.Equal({"Projecto"}, s.GetDominios(Ano, 2, 0).Select(Function(d) d.Designacao))
        End Using
    End Sub

    <Fact>
    Public Sub FilteringLoadedDomainsKeepsTheMatchesAndPassesOverOnesWithoutAnAbbreviation()
        Using bd = BasesDeDados.Actualizadas()
            NovoDominio(1, "Testes", 1, Nothing)
            NovoDominio(1, "Trabalhos", 2, "TR")
            NovoDominio(2, "Projecto", 1, "TR")
            Dim dominios = New DominioCollection().Where(Dominio.Columns.Fk_Disciplina, 1).Load()

            dominios.Where(Dominio.Columns.Abreviatura, "TR").Filter()

            Assert.Equal({"Trabalhos"}, dominios.Select(Function(d) d.Designacao))
        End Using
    End Sub

    <Fact>
    Public Sub FilteringByAColumnNameKeepsTheMatchesWhateverTheCaseOfThePropertyName()
        Using bd = BasesDeDados.Actualizadas()
            Dim controlador As New EscolaContratoMISIController()
            controlador.Insert(1, 10, Date.Now, "teste", Date.Now, "teste")
            controlador.Insert(2, 20, Date.Now, "teste", Date.Now, "teste")
            Dim contratos = controlador.FetchAll()

            contratos.Where(EscolaContratoMISI.Columns.Fk_Escola, 2).Filter()

            Assert.Equal({20}, contratos.Select(Function(c) c.Contrato))

            SumarioApoioIndividualMotivoNaoNumerado.Insert(5, 1, Date.Now, "teste", Date.Now, "teste", Date.Now, "teste")
            SumarioApoioIndividualMotivoNaoNumerado.Insert(6, 2, Date.Now, "teste", Date.Now, "teste", Date.Now, "teste")
            Dim motivos = New SumarioApoioIndividualMotivoNaoNumeradoCollection().Load()

            motivos.Where(SumarioApoioIndividualMotivoNaoNumerado.Columns.Fk_Sumario, 6).Filter()

            Assert.Equal({2}, motivos.Select(Function(m) m.Fk_Motivo))
        End Using
    End Sub

    <Fact>
    Public Sub EachDomainGetsItsStoredCriterionOrANewOne()
        Using bd = BasesDeDados.Actualizadas()
            Dim testes = NovoDominio(1, "Testes", 1)
            Dim trabalhos = NovoDominio(1, "Trabalhos", 2)
            NovoDominio(2, "Projecto", 1)
            Dim s As New Criterios()

            Dim novos = s.GetCriterios(Disciplina(1), Ano)
            Assert.Equal({testes.Pk_Dominios, trabalhos.Pk_Dominios}, novos.Select(Function(c) c.rDominio.Pk_Dominios))
            Assert.Equal({testes.Pk_Dominios, trabalhos.Pk_Dominios}, novos.Select(Function(c) c.rCriterio.IDDominio))
            Assert.All(novos, Sub(c) Assert.Equal(0, c.rCriterio.Id))

            Pesos(novos(0).rCriterio, 60, 50, 40.5)
            s.SaveCriterios({novos(0)}.ToList())
            Dim guardados = s.GetCriterios(Disciplina(1), Ano)
            Assert.NotEqual(0, guardados(0).rCriterio.Id)
            Assert.Equal({60.0, 50.0, 40.5}, PesosDe(guardados(0).rCriterio))
            Assert.Equal(0, guardados(1).rCriterio.Id)

            ' A stored criterion saved again is updated, not stored a second time.
            guardados(0).rCriterio.Peso10 = 70
            s.SaveCriterios(guardados)
            Dim depois = s.GetCriterios(Disciplina(1), Ano)
            Assert.Equal(guardados(0).rCriterio.Id, depois(0).rCriterio.Id)
            Assert.Equal({70.0, 50.0, 40.5}, PesosDe(depois(0).rCriterio))
            Assert.NotEqual(0, depois(1).rCriterio.Id)
        End Using
    End Sub

    <Fact>
    Public Sub CopyingCreatesAMissingDomainWithItsCriterionInTheOtherSubject()
        Using bd = BasesDeDados.Actualizadas()
            Dim testes = NovoDominio(1, "Testes", 2, "T")
            Dim s As New Criterios()
            Dim origem = s.GetCriterios(Disciplina(1), Ano)
            Pesos(origem(0).rCriterio, 60, 50, 40)
            s.SaveCriterios(origem)

            s.CopyDominiosComCriterios({Disciplina(2)}.ToList(), origem, Ano)

            Dim copia = Assert.Single(s.GetCriterios(Disciplina(2), Ano))
            Assert.Equal(("Testes", "T", 2), (copia.rDominio.Designacao, copia.rDominio.Abreviatura, copia.rDominio.Ordem))
            Assert.NotEqual(testes.Pk_Dominios, copia.rDominio.Pk_Dominios)
            Assert.Equal(copia.rDominio.Pk_Dominios, copia.rCriterio.IDDominio)
            Assert.NotEqual(origem(0).rCriterio.Id, copia.rCriterio.Id)
            Assert.Equal({60.0, 50.0, 40.0}, PesosDe(copia.rCriterio))
            ' The source keeps its own criterion, in memory and stored.
            Assert.Equal(testes.Pk_Dominios, origem(0).rCriterio.IDDominio)
            Assert.Equal(testes.Pk_Dominios, Assert.Single(s.GetCriterios(Disciplina(1), Ano)).rCriterio.IDDominio)
        End Using
    End Sub

    <Fact>
    Public Sub CopyingOntoADomainOfTheSameNameOverwritesOnlyItsWeights()
        Using bd = BasesDeDados.Actualizadas()
            NovoDominio(1, "Testes", 1, "T")
            NovoDominio(1, "Trabalhos", 2, "TR")
            Dim alvoTestes = NovoDominio(2, "Testes", 5, "Tst")
            Dim alvoTrabalhos = NovoDominio(2, "Trabalhos", 6, "Trab")
            Dim s As New Criterios()
            Dim alvo = s.GetCriterios(Disciplina(2), Ano)
            Pesos(alvo(0).rCriterio, 10, 10, 10)
            s.SaveCriterios({alvo(0)}.ToList())
            Dim idAntes = s.GetCriterios(Disciplina(2), Ano)(0).rCriterio.Id
            Dim origem = s.GetCriterios(Disciplina(1), Ano)
            Pesos(origem(0).rCriterio, 60, 50, 40)
            Pesos(origem(1).rCriterio, 30, 20, 10)
            s.SaveCriterios(origem)

            s.CopyDominiosComCriterios({Disciplina(2)}.ToList(), origem, Ano)

            Dim depois = s.GetCriterios(Disciplina(2), Ano)
            Assert.Equal({alvoTestes.Pk_Dominios, alvoTrabalhos.Pk_Dominios}, depois.Select(Function(c) c.rDominio.Pk_Dominios))
            Assert.Equal({("Tst", 5), ("Trab", 6)}, depois.Select(Function(c) (c.rDominio.Abreviatura, c.rDominio.Ordem)))
            Assert.Equal((idAntes, alvoTestes.Pk_Dominios), (depois(0).rCriterio.Id, depois(0).rCriterio.IDDominio))
            Assert.Equal({60.0, 50.0, 40.0}, PesosDe(depois(0).rCriterio))
            ' A matched domain without a criterion gets a new one.
            Assert.NotEqual(0, depois(1).rCriterio.Id)
            Assert.Equal(alvoTrabalhos.Pk_Dominios, depois(1).rCriterio.IDDominio)
            Assert.Equal({30.0, 20.0, 10.0}, PesosDe(depois(1).rCriterio))
        End Using
    End Sub

    <Fact>
    Public Sub TheSubjectsOfAYearAreListedWithTheirGroup()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim s As New Criterios()

            Dim d = Assert.Single(s.GetDisciplinas(TurmaDeQuatro.AnoLetivo))
            Assert.Equal((t.Disciplina.Pk_Disciplina, 0, "Programação e Sistemas de Informação"), (d.idDisciplina, d.idGrupo, d.designacao))
            Assert.Empty(s.GetDisciplinas(TurmaDeQuatro.AnoLetivo - 1))
        End Using
    End Sub

    <Fact>
    Public Sub AStudentsMarksPerDomainAreWeightedByYearAndSaved()
        Using bd = BasesDeDados.Actualizadas()
            Dim t As New TurmaDeQuatro()
            Dim testes = NovoDominio(t.Disciplina.Pk_Disciplina, "Testes", 1)
            Dim atitudes = NovoDominio(t.Disciplina.Pk_Disciplina, "Atitudes", 2)
            Dim s As New Criterios()
            Dim criterios = s.GetCriterios(Disciplina(t.Disciplina.Pk_Disciplina), TurmaDeQuatro.AnoLetivo)
            Pesos(criterios(0).rCriterio, 40, 30, 20)
            s.SaveCriterios({criterios(0)}.ToList())
            Dim linhas = t.Linhas.Select(Function(l) New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, l.Pk_LinhaMatricula).Load()(0).Pk_LinhaMatriculaModulo).ToList()

            Dim novas = s.GetAvaliacaoDoAluno(linhas(0))
            Assert.Equal({"Testes", "Atitudes"}, novas.Select(Function(a) a.rDominio.Designacao))
            ' The class is of year 14, so Peso10 applies; a domain without a criterion weighs 0.
            Assert.Equal({40, 0}, novas.Select(Function(a) a.percentagem))
            Assert.Equal({0, 0}, novas.Select(Function(a) a.rAval.Pk_AvaliacaoAlunoDominio))
            novas(0).rAval.Avaliacao = 15
            novas(1).rAval.Avaliacao = 12
            s.SaveAvaliacoesDominio(novas)

            Dim guardadas = s.GetAvaliacaoDoAluno(linhas(0))
            Assert.Equal({15, 12}, guardadas.Select(Function(a) a.rAval.Avaliacao))
            Assert.Equal({testes.Pk_Dominios, atitudes.Pk_Dominios}, guardadas.Select(Function(a) a.rAval.Fk_Dominio))
            Assert.All(guardadas, Sub(a) Assert.NotEqual(0, a.rAval.Pk_AvaliacaoAlunoDominio))
            Assert.All(s.GetAvaliacaoDoAluno(linhas(1)), Sub(a) Assert.Equal(0, a.rAval.Pk_AvaliacaoAlunoDominio))
        End Using
    End Sub

End Class
