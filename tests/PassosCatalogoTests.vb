Imports BriteRix.DAL
Imports GalmelioMais.Core

Public Class PassosCatalogoTests

    Private Shared Function Cnn() As String
        Return SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
    End Function

    Private Shared Function Unidades(referencia As String) As Integer
        Return SQL.Q(Cnn(), "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE CodigoReferencia = @Referencia", SQL.Parameter("Referencia", referencia)).Rows.Count
    End Function

    <Fact>
    Public Sub TheStepsBroughtInRunOnceOnFreshDatabasesAndMakeTheirCourses()
        Using bd = BasesDeDados.Actualizadas()
            Assert.Empty(BasesDeDados.ErrosActualizacao)
            For Each versao In {"2012.379", "2012.395", "2012.541", "2012.543"}
                Assert.Single(SQL.Q(Cnn(), "SELECT PK_VersaoWeb FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", versao)).Rows)
            Next
            ' 2012.379, 2012.395 and 2012.543 each make one course of their reference, with its subjects.
            Dim cursos = SQL.Q(Cnn(), "SELECT c.CodigoReferenciaUFCD, COUNT(m.PK_MatrizCurricular) FROM C_Curso c INNER JOIN C_MatrizCurricular m ON m.FK_Curso = c.PK_Curso WHERE c.CodigoInternoCurso IN (@A, @B, @C) GROUP BY c.CodigoReferenciaUFCD ORDER BY c.CodigoReferenciaUFCD",
                               SQL.Parameter("A", 90081), SQL.Parameter("B", 90092), SQL.Parameter("C", 90122))
            Assert.Equal({"481040 19", "541354 20", "761175 20"}, cursos.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)))
            ' Their catalogues add to an area that has rows only: fresh databases have none of 541 or 761.
            Assert.Equal(0, Unidades("541354") + Unidades("761175"))
            ' 2012.511 gives each subject of its course a position of its own.
            Assert.Empty(SQL.Q(Cnn(), "SELECT m.Ordem FROM C_MatrizCurricular m INNER JOIN C_Curso c ON c.PK_Curso = m.FK_Curso WHERE c.CodigoInternoCurso = @Codigo GROUP BY m.Ordem HAVING COUNT(*) > 1",
                               SQL.Parameter("Codigo", 90104)).Rows)
            ' 2012.698 gives its course the ordinance as the other steps write it.
            Assert.Equal("Portaria nº 235-A/2018 de 23 de Agosto", SQL.Q(Cnn(), "SELECT Portaria FROM C_Curso WHERE CodigoInternoCurso = @Codigo", SQL.Parameter("Codigo", 90210)).Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub WhereTheAreaHasRowsTheCatalogueStepsAddTheUnitsOfTheCoursesReferenceOnce()
        Using bd = BasesDeDados.Actualizadas()
            ' A school whose catalogue already holds units of areas 541 and 761, of other references.
            For Each area In {"541", "761"}
                SQL.X(Cnn(), "INSERT INTO C_Cursos_UFCD_Profissional (CodigoUFCD, CodigoReferencia, CodigoArea) VALUES (@UFCD, @Referencia, @Area)",
                      SQL.Parameter("UFCD", "0349"), SQL.Parameter("Referencia", area & "097"), SQL.Parameter("Area", area))
            Next
            SQL.X(Cnn(), "DELETE FROM D_VersaoWeb WHERE Versao IN (@A, @B)", SQL.Parameter("A", "2012.395"), SQL.Parameter("B", "2012.543"))

            Assert.Empty(New ActualizacaoService().FazActualizacoesWeb(1, BasesDeDados.Versao, ""))
            Assert.Equal({99, 28}, {Unidades("541354"), Unidades("761175")})

            ' Once the reference has units, the catalogue adds none again.
            AREA_UFCD_541_V1.CriaAreaUFCD_541_V1("SubSonicProvider", "teste")
            AREA_UFCD_761_V2.CriaAreaUFCD_761_V2("SubSonicProvider", "teste")
            Assert.Equal({99, 28}, {Unidades("541354"), Unidades("761175")})
        End Using
    End Sub

    Private Shared Sub CorrePassoDeNovo(classe As String, versao As String, codigoCurso As Integer)
        SQL.X(Cnn(), "DELETE FROM C_Curso WHERE CodigoInternoCurso = @Codigo", SQL.Parameter("Codigo", codigoCurso))
        SQL.X(Cnn(), "DELETE FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", versao))
        BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = classe).Run(1)
    End Sub

    ' One column of the rows of the course's plan (m) and their module links (md) that the filter keeps.
    Private Shared Function Plano(codigoCurso As Integer, coluna As String, filtro As String) As String()
        Return SQL.Q(Cnn(), "SELECT " & coluna & " FROM C_Curso c INNER JOIN C_MatrizCurricular m ON m.FK_Curso = c.PK_Curso LEFT JOIN C_ModuloDisciplina md ON md.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                     "WHERE c.CodigoInternoCurso = @Codigo AND " & filtro & " ORDER BY 1", SQL.Parameter("Codigo", codigoCurso)).Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub ASchoolWithoutTheComplementaryTrainingSubjectStillGetsTheGeriatricsCourse()
        Using bd = BasesDeDados.Actualizadas()
            ' Its lookup by ministry code -999993 gives 0, which the step takes as "not needed".
            SQL.X(Cnn(), "UPDATE C_Disciplina SET Cod_MISI = 0 WHERE Cod_MISI = @Codigo", SQL.Parameter("Codigo", -999993))
            CorrePassoDeNovo("Prof_2012316", "2012.316", 90047)
            Assert.Equal({"16", "17", "19", "20"}, Plano(90047, "DISTINCT m.Ordem", "m.FK_ComponenteFormacao = 14"))
        End Using
    End Sub

    <Fact>
    Public Sub TheJazzCourseGivesItsProjectSubjectTheThreeProjectModules()
        Using bd = BasesDeDados.Actualizadas()
            ' A school that holds the three project modules, internal codes 4871 to 4873.
            Dim projecto = {4871, 4872, 4873}.Select(Function(codigo) CStr(BriteRix.Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Projeto", 0, codigo, "teste"))).ToArray()
            CorrePassoDeNovo("Prof_2012583", "2012.583", 6003)
            Assert.Equal(projecto, Plano(6003, "md.FK_ModuloCurricular", "m.FK_Disciplina = 323"))
        End Using
    End Sub

    <Fact>
    Public Sub TheMissingModulesOfACourseAreTheSchoolsModulesOfTheInternalCodesNamed()
        Using bd = BasesDeDados.Actualizadas()
            ' The school's module of internal code 5010 stands at a key of its own.
            Dim modulo = CStr(BriteRix.Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 5010, "teste"))
            BriteRix.Actualizacoes_Funcoes.VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoComando()
            Dim ligados = SQL.Q(Cnn(), "SELECT FK_ModuloCurricular FROM C_ModuloDisciplina WHERE FK_MatrizCurricular = 507").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
            Assert.Contains(modulo, ligados)
            Assert.DoesNotContain("5010", ligados)

            ' The telecommunications course (5186) finds its matrix row by subject and position.
            Dim matriz = CInt(SQL.Q(Cnn(), "INSERT INTO C_MatrizCurricular (FK_Curso, Ordem, FK_Disciplina, FK_ComponenteFormacao) VALUES (5186, 5, 274, 5); SELECT SCOPE_IDENTITY()").Rows(0)(0))
            BriteRix.Actualizacoes_Funcoes.VerificaModulosFaltamCursoTecnicoElectronicaTelecomunicacoes("SubSonicProvider")
            ligados = SQL.Q(Cnn(), "SELECT FK_ModuloCurricular FROM C_ModuloDisciplina WHERE FK_MatrizCurricular = @Matriz", SQL.Parameter("Matriz", matriz)).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
            Assert.Contains(modulo, ligados)
            Assert.DoesNotContain("5010", ligados)
        End Using
    End Sub

    <Fact>
    Public Sub TheMusicCourseStepGivesEachSubjectModulesOfItsOwn()
        Using bd = BasesDeDados.Actualizadas()
            ' A school whose physical education subject has internal code 1: 2012.657 gives it twelve modules too.
            SQL.X(Cnn(), "INSERT INTO C_Disciplina (NomeExtenso, CodigoInternoDiscipExtra) VALUES (@Nome, @Codigo)", SQL.Parameter("Nome", "Educação Física"), SQL.Parameter("Codigo", "1"))
            CorrePassoDeNovo("Prof_2012657", "2012.657", 6005)

            ' No module of the course serves two of its subjects.
            Assert.Empty(SQL.Q(Cnn(), "SELECT a.FK_ModuloCurricular FROM C_ModuloDisciplina a INNER JOIN C_ModuloDisciplina b ON b.FK_ModuloCurricular = a.FK_ModuloCurricular AND b.FK_MatrizCurricular > a.FK_MatrizCurricular " &
                                      "INNER JOIN C_MatrizCurricular ma ON ma.PK_MatrizCurricular = a.FK_MatrizCurricular INNER JOIN C_MatrizCurricular mb ON mb.PK_MatrizCurricular = b.FK_MatrizCurricular " &
                                      "INNER JOIN C_Curso c ON c.PK_Curso = ma.FK_Curso WHERE mb.FK_Curso = ma.FK_Curso AND c.CodigoInternoCurso = @Codigo", SQL.Parameter("Codigo", 6005)).Rows)
        End Using
    End Sub

End Class
