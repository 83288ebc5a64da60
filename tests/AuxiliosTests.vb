Imports BriteRix.DAL

Public Class AuxiliosTests

    ''' <summary>
    ''' The duplicate line carries one ungraded module row. After the service runs, the
    ''' enrolment-line keys must equal exactly the fixture's own lines, and the module-row table
    ''' must hold four rows again, so only the duplicate and its row may have been removed.
    ''' </summary>
    <Fact>
    Public Sub DeletingDuplicateEnrolmentLinesKeepsTheGradedLineAndTheOtherStudents()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Ana's enrolment has a second line in the same shift, with module M1 ungraded.
            Dim duplicada As New LinhaMatricula() With {.Fk_Matricula = turma.Matriculas(0).Pk_Matricula, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(2026, 9, 15)}
            ' Saving first gives the duplicate its key, which the module row on the next line uses
            ' as its foreign key.
            duplicada.Save("teste")
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = duplicada.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = turma.DistribuicaoModulo.Pk_DistribuicaoModulo}.Save("teste")

            ' The service takes a list of class keys, and only this class is passed.
            Call New AuxiliosService().DeleteLinhasMatriculasDuplicadas({turma.Turma.Pk_Turma}.ToList())

            ' Every key in the enrolment-line table is read, not only this class's, so a leftover
            ' line anywhere fails the equality below.
            Dim linhas = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatricula.Schema).ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)))
            ' Both sides are sorted because the query sets no order.
            Assert.Equal(turma.Linhas.Select(Function(l) l.Pk_LinhaMatricula).OrderBy(Function(x) x), linhas.OrderBy(Function(x) x))
            ' The count covers the whole table, so four means the duplicate's row went and no
            ' other row did.
            Assert.Equal(4, DB.Select().From(LinhaMatriculaModulo.Schema).GetRecordCount())
        End Using
    End Sub

    ''' <summary>
    ''' The first student's kept row is cleared to 0 with no date, while her duplicate holds 15 with
    ''' a date. The second student keeps 12 and his duplicate holds 0. The expected results show
    ''' that a nonzero grade on a duplicate replaces a zero on the kept row, date included, and a
    ''' duplicate's 0 leaves a kept grade alone.
    ''' </summary>
    <Fact>
    Public Sub ADuplicateEnrolmentLineGivesTheKeptLineItsGradeWithItsDateOrNone()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Loads the single module row of the fixture's line at the given index; Single throws
            ' unless there is exactly one.
            Dim notas = Function(a As Integer) New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, turma.Linhas(a).Pk_LinhaMatricula).Load().Single()
            ' Ana's grade is on her duplicate line: 15 of 5 December. Bruno's 12 has no date, and his duplicate none.
            Dim ana = notas(0), bruno = notas(1)
            ana.Nota = 0
            ' The date is cleared as well, so the date asserted later can only have come from the
            ' duplicate.
            ana.DataNotaHasValue = False
            ana.Save("teste")
            ' Only the date is cleared here, so the kept 12 is undated.
            bruno.DataNotaHasValue = False
            bruno.Save("teste")
            Dim duplicadas As New List(Of LinhaMatricula)
            ' Each of the first two enrolments gets a duplicate line in the same shift, with the
            ' same status and date as in the first test.
            For a = 0 To 1
                duplicadas.Add(New LinhaMatricula() With {.Fk_Matricula = turma.Matriculas(a).Pk_Matricula, .Fk_OfertaTurno = turma.OfertaTurno.Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(2026, 9, 15)})
                duplicadas(a).Save("teste")
            Next
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = duplicadas(0).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = turma.DistribuicaoModulo.Pk_DistribuicaoModulo, .Nota = 15, .DataNota = New Date(2026, 12, 5)}.Save("teste")
            ' A zero grade with no date, which must not overwrite the kept 12.
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = duplicadas(1).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = turma.DistribuicaoModulo.Pk_DistribuicaoModulo, .Nota = 0}.Save("teste")

            Call New AuxiliosService().DeleteLinhasMatriculasDuplicadas({turma.Turma.Pk_Turma}.ToList())

            ' A line built from its key reports IsNew when no row has that key, so this checks
            ' that both duplicates were deleted.
            Assert.True(duplicadas.All(Function(l) New LinhaMatricula(l.Pk_LinhaMatricula).IsNew))
            ' Re-reading by key checks what the service wrote, not the object held in memory.
            Dim lida As New LinhaMatriculaModulo(ana.Pk_LinhaMatriculaModulo)
            Assert.Equal((15.0, New Date(2026, 12, 5)), (lida.Nota, lida.DataNota))
            Assert.Equal(12.0, New LinhaMatriculaModulo(bruno.Pk_LinhaMatriculaModulo).Nota)
        End Using
    End Sub

    ''' <summary>
    ''' The misplaced row hangs off a first-year line but points at the second-year class's
    ''' distribution. The correction must copy its grade, and its missing date, onto that student's
    ''' second-year row and then delete it. A second run must still work and must carry a date
    ''' across.
    ''' </summary>
    <Fact>
    Public Sub AGradeOnAnotherYearsModuleMovesWholeToTheStudentsLineInThatYear()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            turma.Modulo.CodigoInterno = -1
            turma.Modulo.Save("teste")
            ' The course's second-year class, with the same module, where Ana and Bruno are enrolled ungraded.
            Dim segunda As New Turma() With {.Fk_Ano = 15, .AnoLectivo = 2027, .Designacao = "A", .NumeroOfertaCurso = 1}
            segunda.Save("teste")
            ' Reusing the first class's curricular distribution gives both years the same
            ' curriculum and module.
            Dim oferta As New OfertaCurricular() With {.Fk_DistribuicaoCurricular = turma.OfertaCurricular.Fk_DistribuicaoCurricular, .Fk_Turma = segunda.Pk_Turma, .Fk_Escola = 1}
            oferta.Save("teste")
            Dim turno As New OfertaTurno() With {.Fk_OfertaCurricular = oferta.Pk_OfertaCurricular, .Numero = 0}
            turno.Save("teste")
            Dim dm As New DistribuicaoModulo() With {.Fk_OfertaCurricular = oferta.Pk_OfertaCurricular, .Fk_ModuloCurricular = turma.Modulo.Pk_ModuloCurricular, .Ordem = 1, .Numero = 1, .CargaHoraria = 30}
            dm.Save("teste")
            Dim certas As New List(Of LinhaMatriculaModulo)
            For a = 0 To 1
                ' Each of the first two students gets a second-year enrolment, line and ungraded
                ' module row; certas keeps those target rows.
                Dim matricula As New Matricula() With {.Fk_Aluno = turma.Alunos(a).Pk_IdentAluno}
                matricula.Save("teste")
                Dim linha As New LinhaMatricula() With {.Fk_Matricula = matricula.Pk_Matricula, .Fk_OfertaTurno = turno.Pk_OfertaTurno}
                linha.Save("teste")
                certas.Add(New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = linha.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = dm.Pk_DistribuicaoModulo, .Nota = 0})
                certas(a).Save("teste")
            Next
            ' Ana's 14.5, with no date, went onto her first-year line under the second year's module.
            Dim errada As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = turma.Linhas(0).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = dm.Pk_DistribuicaoModulo, .Nota = 14.5}
            errada.Save("teste")
            Dim s As New AuxiliosService()

            s.CorrigeNotasModulosAnosLetivosErrados(1, {turma.Turma.Pk_Turma}.ToList(), "10.0.0.5", "admin")

            Dim movida As New LinhaMatriculaModulo(certas(0).Pk_LinhaMatriculaModulo)
            ' The grade is moved and the missing date stays missing.
            Assert.Equal((14.5, False), (movida.Nota, movida.DataNotaHasValue))
            ' The misplaced row no longer exists.
            Assert.True(New LinhaMatriculaModulo(errada.Pk_LinhaMatriculaModulo).IsNew)
            ' A second run, for Bruno's misplaced grade, keeps the copies' table that the first one made.
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = turma.Linhas(1).Pk_LinhaMatricula, .Fk_DistribuicaoModulo = dm.Pk_DistribuicaoModulo, .Nota = 12, .DataNota = New Date(2027, 1, 20)}.Save("teste")
            ' The same service instance runs again over the same class.
            s.CorrigeNotasModulosAnosLetivosErrados(1, {turma.Turma.Pk_Turma}.ToList(), "10.0.0.5", "admin")
            ' This time the date travels with the grade.
            Assert.Equal(New Date(2027, 1, 20), New LinhaMatriculaModulo(certas(1).Pk_LinhaMatriculaModulo).DataNota)
        End Using
    End Sub

    ''' <summary>
    ''' The repeated distribution matches the original on offer, module, order, number and both
    ''' loads. Afterwards it must be deleted, every module row must point at the original, and all
    ''' four grades must remain, including the 12 given under the repeated one.
    ''' </summary>
    <Fact>
    Public Sub ARepeatedModuleDistributionIsMergedIntoTheOneWithTheHighestGradeKeepingEveryGrade()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' The original is given the same CargaHorariaTempos, so the two distributions agree on
            ' this field too.
            turma.DistribuicaoModulo.CargaHorariaTempos = 30
            turma.DistribuicaoModulo.Save("teste")
            Dim repetida As New DistribuicaoModulo() With {.Fk_OfertaCurricular = turma.OfertaCurricular.Pk_OfertaCurricular, .Fk_ModuloCurricular = turma.Modulo.Pk_ModuloCurricular, .Ordem = 1, .Numero = 1, .CargaHoraria = 30, .CargaHorariaTempos = 30}
            repetida.Save("teste")
            ' Duarte's 12 was given under the repeated distribution only.
            Dim duarte = New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, turma.Linhas(3).Pk_LinhaMatricula).Load().Single()
            duarte.Fk_DistribuicaoModulo = repetida.Pk_DistribuicaoModulo
            duarte.Nota = 12
            duarte.Save("teste")

            ' This service takes no class list and is run over the whole database.
            Call New AuxiliosServiceNew().StartCorrecaoUFCDsDuplicadasDistribuicao("10.0.0.5", "admin")

            Assert.True(New DistribuicaoModulo(repetida.Pk_DistribuicaoModulo).IsNew)
            Dim notas = New LinhaMatriculaModuloCollection().Load()
            Assert.True(notas.All(Function(n) n.Fk_DistribuicaoModulo = turma.DistribuicaoModulo.Pk_DistribuicaoModulo))
            ' The sorted grades must hold 12 twice, so no grade was dropped in the merge.
            Assert.Equal({11.0, 12, 12, 13}, notas.Select(Function(n) n.Nota).OrderBy(Function(x) x))
        End Using
    End Sub

    ''' <summary>
    ''' Only enrolments on the old date are moved, and only those record the user passed to the
    ''' service. The third enrolment keeps the ModifiedBy of its own save.
    ''' </summary>
    <Fact>
    Public Sub MovingAnEnrolmentDateRecordsTheUserWhoMovedIt()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' Ana and Bruno enrolled on 10 September, which is moved to the 15th; Carla's 12 September stays.
            For a = 0 To 2
                ' The first two enrolments get the old date and the third a different day.
                turma.Matriculas(a).DataMatricula = If(a < 2, New Date(2026, 9, 10), New Date(2026, 9, 12))
                turma.Matriculas(a).Save("teste")
            Next

            ' The school year comes from the fixture and selects which enrolments are considered.
            Call New AuxiliosService().UpdateDatasMatricula(TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 10), New Date(2026, 9, 15), "secretaria")

            Dim lidas = turma.Matriculas.Select(Function(m) New Matricula(m.Pk_Matricula)).ToList()
            ' .Date compares the day alone, whatever time of day is stored.
            Assert.Equal({New Date(2026, 9, 15), New Date(2026, 9, 15), New Date(2026, 9, 12)}, lidas.Take(3).Select(Function(m) m.DataMatricula.Date))
            ' Take(3) leaves out the fourth enrolment, whose date the test does not set.
            Assert.Equal({"secretaria", "secretaria", "teste"}, lidas.Take(3).Select(Function(m) m.ModifiedBy))
        End Using
    End Sub

End Class
