Imports BriteRix.DAL

' Enrolments in a class, its grade sheet, module grades and the removal of an enrolment,
' on a school's databases made from the schema and brought up to date.
Public Class MatriculaTests

    ''' <summary>
    ''' The year of the class and of its enrolments. The removal checks measure grades and absences
    ''' against it, so dates in other years count differently.
    ''' </summary>
    Private Const Ano As Integer = 2026
    ''' <summary>
    ''' Turma, Oferta and Modulo start empty and are filled by CriaTurma. Each test must call
    ''' CriaTurma inside its Using block before Matricular or LinhaModulo read their keys.
    ''' </summary>
    Private ReadOnly Turma As New Turma()
    Private ReadOnly Oferta As New OfertaCurricular()
    Private ReadOnly Modulo As New DistribuicaoModulo()
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so this service and the fields above
    ''' are never shared between tests.
    ''' </summary>
    Private ReadOnly S As New MatriculaService()

    ' A course with one subject of one module, a class of the year, and its curricular offer with shift 1.
    Private Sub CriaTurma()
        Dim curso As New Curso() With {.Nome = "Técnico de Informática", .Fk_Escola = 1, .AnoInicial = Ano, .Duracao = 3}
        curso.Save("teste")
        Dim disciplina As New DAL.Disciplina() With {.NomeExtenso = "Matemática", .NomeReduzido = "MAT", .Fk_Escola = 1}
        disciplina.Save("teste")
        Dim matriz As New MatrizCurricular() With {.Fk_Curso = curso.Pk_Curso, .Fk_Disciplina = disciplina.Pk_Disciplina, .Fk_ComponenteFormacao = 1, .Ordem = 1}
        matriz.Save("teste")
        Dim distribuicao As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz.Pk_MatrizCurricular, .Ano = 10, .Fk_Escola = 1}
        distribuicao.Save("teste")
        ' The shared Turma is filled and saved before the offer, because the offer needs its key.
        Turma.Fk_Ano = 14 : Turma.AnoLectivo = Ano : Turma.Designacao = "A" : Turma.NumeroOfertaCurso = 1
        Turma.Save("teste")
        Oferta.Fk_DistribuicaoCurricular = distribuicao.Pk_DistribuicaoCurricular : Oferta.Fk_Turma = Turma.Pk_Turma : Oferta.Fk_Escola = 1
        Oferta.Save("teste")
        ' The shift is numbered 1, matching the S1 column that Matricular sets on the sheet's row.
        Call New OfertaTurno() With {.Fk_OfertaCurricular = Oferta.Pk_OfertaCurricular, .Numero = 1}.Save("teste")
        Dim mc As New ModuloCurricular() With {.Codigo = "M1", .Numero = 1}
        mc.Save("teste")
        ' The offer's module carries the curricular module M1 with a workload of 25. The grade
        ' tests reach it through each enrolment's module line.
        Modulo.Fk_OfertaCurricular = Oferta.Pk_OfertaCurricular : Modulo.Fk_ModuloCurricular = mc.Pk_ModuloCurricular : Modulo.Ordem = 1 : Modulo.CargaHoraria = 25
        Modulo.Save("teste")
    End Sub

    ' Enrols a new student through the grade sheet's row, as the class's sheet saves it; returns the enrolment.
    Private Function Matricular(nome As String, processo As Integer, ordem As Integer) As Matricula
        Dim aluno As New DALIDENT.IdentAluno() With {.Nome = nome, .NumeroProcesso = processo, .Fk_Escola = 1}
        aluno.Save("teste")
        ' The row comes from the sheet that the service initialises itself, so it has every column
        ' that GravaMatriculaAlunoNaTurma reads.
        Dim pauta = S.InicializaPautaTurmaDisciplinas()
        Dim r = pauta.NewRow()
        ' OCLM1 is built as the offer's key, "#" and 0, for example "8#0" for offer 8. The sheet
        ' test later expects it to start with that key and "#".
        r("Processo") = processo : r("NumeroOrdemTurma") = ordem : r("T1") = 1 : r("S1") = 1 : r("OCLM1") = Oferta.Pk_OfertaCurricular & "#0"
        ' The save must return the student's key from the identification database. The enrolment
        ' is then found by that student and the class.
        Assert.Equal(aluno.Pk_IdentAluno, S.GravaMatriculaAlunoNaTurma(r, Turma.Pk_Turma, Ano, 1, True, "teste", True, ""))
        Return New Matricula(S.DaIDMatriculaAluno(aluno.Pk_IdentAluno, Turma.Pk_Turma))
    End Function

    ''' <summary>
    ''' Goes from the enrolment to its enrolment line by Fk_Matricula, then to that line's module
    ''' line. A test that adds a second line of its own must take its module line before doing so.
    ''' </summary>
    Private Function LinhaModulo(m As Matricula) As LinhaMatriculaModulo
        Dim linha As New LinhaMatricula(LinhaMatricula.Columns.Fk_Matricula, m.Pk_Matricula)
        Return New LinhaMatriculaModulo(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, linha.Pk_LinhaMatricula)
    End Function

    <Fact>
    Public Sub AStudentWhoseLineIsInTheDeceasedSituationIsListedAsDeceased()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim m = Matricular("Ana", 501, 1)
            Matricular("Bruno", 502, 2)
            Dim linha As New LinhaMatricula(LinhaMatricula.Columns.Fk_Matricula, m.Pk_Matricula)
            ' The situation is looked up by its abbreviation "F", so the test does not depend on
            ' the key it was given.
            linha.Fk_SituacaoMatricula = New DAL.SituacaoMatricula(DAL.SituacaoMatricula.Columns.Abreviatura, "F").Pk_SituacaoMatricula
            linha.Save("teste")

            ' Bruno is enrolled as well, so the result must hold Ana's student key alone.
            Assert.Equal({m.Fk_Aluno}, S.GetAlunosFalecidos({Turma.Pk_Turma}.ToList()))
        End Using
    End Sub

    <Fact>
    Public Sub TwoStudentsEnrolledAppearInTheClassGradeSheet()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim m = Matricular("Ana Maria de Sousa", 501, 1)
            Matricular("Bruno Dias", 502, 2)

            ' The sheet is built with the class's own offer values, as at 15 September of the
            ' year.
            Dim pauta = S.GeraPautaDaTurma(Turma.Pk_Turma, S.DaListaValoresOfertaCurricular(Turma.Pk_Turma), New Date(Ano, 9, 15))

            Assert.Equal({501, 502}, pauta.Select(Function(l) l.Processo).OrderBy(Function(p) p).ToArray())
            Dim ana = pauta.Single(Function(l) l.Processo = 501)
            ' From "Ana Maria de Sousa" the abbreviated name drops "de" and gives "Ana Maria
            ' Sousa".
            Assert.Equal("Ana Maria Sousa", ana.NomeAbreviado)
            Assert.Equal(1, ana.NumeroOrdemTurma)
            Assert.Equal(1, ana.T1)
            Assert.StartsWith(Oferta.Pk_OfertaCurricular & "#", ana.OCLM1)
            ' Ana has no second offer, so its column reads "0#0".
            Assert.Equal("0#0", ana.OCLM2)

            ' A second line of Ana's in the same offer, as a shift change leaves, still lists her once.
            Dim linha As New LinhaMatricula(LinhaMatricula.Columns.Fk_Matricula, m.Pk_Matricula)
            ' The new line copies the enrolment and the shift of Ana's first line and takes
            ' situation 1.
            Call New LinhaMatricula() With {.Fk_Matricula = linha.Fk_Matricula, .Fk_OfertaTurno = linha.Fk_OfertaTurno, .Fk_SituacaoMatricula = 1}.Save("teste")
            pauta = S.GeraPautaDaTurma(Turma.Pk_Turma, S.DaListaValoresOfertaCurricular(Turma.Pk_Turma), New Date(Ano, 9, 15))
            ' Even with two lines for Ana, the process numbers are still 501 and 502, each listed
            ' once.
            Assert.Equal({501, 502}, pauta.Select(Function(l) l.Processo).OrderBy(Function(p) p).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AModuleGradeRecordedIsReadBackThroughTheLessonSummary()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim ana = Matricular("Ana Sousa", 501, 1)
            Matricular("Bruno Dias", 502, 2)
            Dim lmm = LinhaModulo(ana)
            Dim sumario As New ProfessorSumario() With {.Fk_DistribuicaoModulo = Modulo.Pk_DistribuicaoModulo}
            sumario.Save("teste")
            ' Before any grade is recorded, the summary of the module lists no lines.
            Assert.Empty(S.GetLinhaMatriculasModulosComNotas(sumario.Pk_ProfessorSumario, False))

            ' Grade 14 is recorded through "Pauta", dated 20-06-2027, with an address and a user.
            S.GravaNotaLinhaMatriculaModulo(lmm.Pk_LinhaMatriculaModulo, "Pauta", 14, "20-06-2027", "10.0.0.5", "prof", "")

            ' Afterwards the summary lists exactly the enrolment line that owns Ana's module line.
            Assert.Equal({lmm.Fk_LinhaMatricula}, S.GetLinhaMatriculasModulosComNotas(sumario.Pk_ProfessorSumario, False).ToArray())
            ' The module line is re-read by its key, so the 14 comes from the database.
            Assert.Equal(14.0, New LinhaMatriculaModulo(lmm.Pk_LinhaMatriculaModulo).Nota)
        End Using
    End Sub

    <Fact>
    Public Sub AnEnrolmentWithAGradeOfTheYearIsNotRemovableAndOneWithoutIsRemoved()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim ana = Matricular("Ana Sousa", 501, 1)
            Dim bruno = Matricular("Bruno Dias", 502, 2)
            ' Only Ana gets a grade. Its June 2027 date falls within the year 2026 for the removal
            ' check.
            S.GravaNotaLinhaMatriculaModulo(LinhaModulo(ana).Pk_LinhaMatriculaModulo, "Pauta", 14, "20-06-2027", "10.0.0.5", "prof", "")

            Assert.False(S.VerificaPodeApagarMatriculaAluno(ana.Pk_Matricula, Ano))
            Assert.True(S.VerificaPodeApagarMatriculaAluno(bruno.Pk_Matricula, Ano))
            S.ApagaMatriculaAluno(bruno.Pk_Matricula, False, "10.0.0.5", "secretaria")

            ' Loading by the old key gives a new, unsaved object, which shows that the enrolment
            ' row is gone.
            Assert.True(New Matricula(bruno.Pk_Matricula).IsNew)
            Assert.False(S.VerificaAlunoMatriculado(bruno.Fk_Aluno, Turma.Pk_Turma))
            ' After the removal, only Ana's process number is left on the sheet.
            Assert.Equal({501}, S.GeraPautaDaTurma(Turma.Pk_Turma, S.DaListaValoresOfertaCurricular(Turma.Pk_Turma), New Date(Ano, 9, 15)).Select(Function(l) l.Processo).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AGradeOfAnotherYearOrWithARecoveryExamDoesNotBlockTheRemoval()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim ana = Matricular("Ana Sousa", 501, 1)
            Dim lmm = LinhaModulo(ana)
            ' A grade dated June 2029 lies outside year 2026, so the removal stays possible.
            S.GravaNotaLinhaMatriculaModulo(lmm.Pk_LinhaMatriculaModulo, "Pauta", 12, "20-06-2029", "10.0.0.5", "prof", "")
            Assert.True(S.VerificaPodeApagarMatriculaAluno(ana.Pk_Matricula, Ano))

            ' The same grade is recorded again in June 2027, inside the year.
            S.GravaNotaLinhaMatriculaModulo(lmm.Pk_LinhaMatriculaModulo, "Pauta", 12, "20-06-2027", "10.0.0.5", "prof", "")
            ' With a recovery exam of year 2026 on the same module line, the in-year grade is
            ' expected not to block the removal.
            Call New ProvaRecuperacao() With {.Fk_LinhaMatriculaModulo = lmm.Pk_LinhaMatriculaModulo, .AnoLectivo = Ano}.Save("teste")
            Assert.True(S.VerificaPodeApagarMatriculaAluno(ana.Pk_Matricula, Ano))
        End Using
    End Sub

    <Fact>
    Public Sub AnAbsenceInTheSchoolYearBlocksTheRemoval()
        Using bd = BasesDeDados.Actualizadas()
            CriaTurma()
            Dim ana = Matricular("Ana Sousa", 501, 1)
            Dim linha As New LinhaMatricula(LinhaMatricula.Columns.Fk_Matricula, ana.Pk_Matricula)
            ' An absence on 5 October 2026, recorded on Ana's enrolment line.
            Call New LinhaMatriculaFaltum() With {.Fk_LinhaMatricula = linha.Pk_LinhaMatricula, .DataFalta = New Date(Ano, 10, 5)}.Save("teste")

            Assert.False(S.VerificaPodeApagarMatriculaAluno(ana.Pk_Matricula, Ano))
            ' The same absence does not block the check for year 2027.
            Assert.True(S.VerificaPodeApagarMatriculaAluno(ana.Pk_Matricula, Ano + 1))
        End Using
    End Sub

End Class
