Imports BriteRix.DAL

' What SQL Server and SubSonic 2 do under the library's calls: a query runs on its table's database,
' Save(user) stamps who created and who last changed a row, ISNULL keeps its first argument's type,
' ALTER COLUMN changes a column's type, and the tables that the steps make hold the record's columns.
Public Class PadroesServidorTests

    <Fact>
    Public Sub ATeachersKeyIsFoundByTaxNumberAndNameInTheIdentificationDatabase()
        Using bd = BasesDeDados.Actualizadas()
            Dim prof As New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Fk_Escola = 1}
            prof.Save("teste")
            Dim web As New ProfessorWebServise()
            Assert.Equal(prof.Pk_Professor, web.GetPKDocentePeloNif("123456789"))
            Assert.Equal(prof.Pk_Professor, web.GetPKDocentePeloNifENome("123456789", "Ana Sousa"))
            ' Both the NIF and the full name must match: "Ana" with the right NIF gives 0.
            Assert.Equal(0, web.GetPKDocentePeloNifENome("123456789", "Ana"))
        End Using
    End Sub

    <Fact>
    Public Sub SavingStampsWhoCreatedARowAndWhoLastChangedIt()
        Using bd = BasesDeDados.Actualizadas()
            Dim prof As New DALIDENT.Professor With {.Nome = "Ana", .Fk_Escola = 1}
            prof.Save("secretaria")
            Dim lido = DALIDENT.Professor.FetchByID(prof.Pk_Professor)
            lido.Nome = "Ana Sousa"
            lido.Save("director")
            Dim depois = DALIDENT.Professor.FetchByID(prof.Pk_Professor)
            ' After two saves by different users, CreatedBy keeps the first user and ModifiedBy
            ' holds the second.
            Assert.Equal(("secretaria", "director"), (depois.CreatedBy, depois.ModifiedBy))

            ' A controller saves as the signed-in user, whatever CreatedBy it is handed.
            Dim antes = Threading.Thread.CurrentPrincipal
            ' The thread's principal is replaced for the controller call only. Finally restores it
            ' so that later code on the thread sees the original principal.
            Threading.Thread.CurrentPrincipal = New Security.Principal.GenericPrincipal(New Security.Principal.GenericIdentity("secretaria"), {})
            Try
                Call New DisciplinaController().Insert("Física", "Física", "FIS", 1, Date.Now, "", Date.Now, "", 0, False, "")
            Finally
                Threading.Thread.CurrentPrincipal = antes
            End Try
            ' The subject is found again by its Sigla, FIS, which is unique among the rows this
            ' test makes.
            Assert.Equal("secretaria", New DisciplinaCollection().Where(DAL.Disciplina.Columns.Sigla, "FIS").Load().Single().CreatedBy)
        End Using
    End Sub

    <Fact>
    Public Sub TheClassMapGivesAnUngradedModuleLineTheGradeZero()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' The fourth line of TurmaDeQuatro, whose module grade is then cleared through
            ' NotaHasValue.
            Dim linha = New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, turma.Linhas(3).Pk_LinhaMatricula).Load().Single()
            linha.NotaHasValue = False
            linha.Save("teste")
            ' Refresh runs before Load so that the map reflects the cleared grade.
            BriteRix.MapaGestaoTurmaProfissional.Refresh(TurmaDeQuatro.AnoLetivo)
            Dim modulo = BriteRix.MapaGestaoTurmaProfissional.Load(TurmaDeQuatro.AnoLetivo).PorTurma().Single().Disciplinas.Single().Modulos.Single()
            ' The map gives the string "0" where the line has no grade.
            Assert.Equal("0", modulo.Notas.Single(Function(n) n.Aluno = "Duarte").Nota)
        End Using
    End Sub

    <Fact>
    Public Sub TheWidenedSynthesisMomentKeyKeepsItsLeadingZero()
        Using bd = BasesDeDados.Actualizadas()
            Dim sintese As New EquipaPedagSinteseIntercalar With {.Fk_SinteseIntercalarMomento = "07", .Fk_Matricula = 1}
            sintese.Save("teste")
            ' "07" survives the round trip with its leading zero.
            Assert.Equal("07", EquipaPedagSinteseIntercalar.FetchByID(sintese.Pk_EquipaPedagSinteseIntercalar).Fk_SinteseIntercalarMomento)
        End Using
    End Sub

    <Fact>
    Public Sub AModuleOfAQualificationIsSaved()
        Using bd = BasesDeDados.Actualizadas()
            Dim modulo As New HabilitacaoModulo With {.NomeModulo = "M1", .NotaModulo = "12"}
            modulo.Save("teste")
            ' The grade is saved and read back as the string "12".
            Assert.Equal("12", HabilitacaoModulo.FetchByID(modulo.Pk_HabilitacaoModulo).NotaModulo)
        End Using
    End Sub

End Class
