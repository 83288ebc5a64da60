Imports BriteRix.DAL
Imports BriteRix.DALDTOs

' The students' export to a SIGE3 3.36 server, whose cards hold nullable exit flags, on the
' SIGE3 stand-in reporting 3.36.0.
Public Class Sige336Tests

    ''' <summary>
    ''' RunClassConstructor makes BasesDeDados's shared constructor run before any test here touches
    ''' it; a type's shared constructor runs at most once.
    ''' </summary>
    Shared Sub New()
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(BasesDeDados).TypeHandle)
    End Sub

    <Fact>
    Public Sub StudentsLessonsAndStudentsAgainExportToA336Server()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            ' The first enrolment is saved with free exit off and lunch exit on before any export,
            ' so the card read back at the end must carry both flags.
            turma.Matriculas(0).AutorizaSairLivre = False
            turma.Matriculas(0).AutorizaSairAlmoco = True
            turma.Matriculas(0).Save("teste")
            Dim segunda As New Date(2026, 10, 5)
            ' The Boolean passed to Aula is the same as in the lessons-export tests of
            ' Sige3ExportacoesTests.
            turma.Aula(segunda, New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Fk_Escola = 1}, True)
            LicencaTests.ComServidor("Sige3Server.exe",
                Sub(url)
                    Dim ws = turma.ServidorSige3(url)
                    ' The band "Normal", made on the server, becomes the regular band through a
                    ' config whose mapping list is empty.
                    Dim normal = ws.SalvarEscalao(New Sige3ws36.WSEscalao With {.Nome = "Normal", .ExternalID = ""}, True).Value
                    Dim config As New DTOConfigEscalaoSIGE3(0, CInt(normal), "Normal", 0, "", 0, "", New List(Of DTOEquivaEscalaoSIGE3))
                    Dim servico = Sige3Service.getWs(url)
                    Dim turmas = New TurmaService().DaListaTurmasDisponiveis(1, TurmaDeQuatro.AnoLetivo, 0, False)
                    Dim ana = CStr(turma.Alunos(0).Pk_IdentAluno), bruno = CStr(turma.Alunos(1).Pk_IdentAluno)

                    ' The first export passes True where the second passes False; both must report
                    ' all four students.
                    Assert.Equal(4, servico.CreateUsers(url, turmas, True, False, 1, TurmaDeQuatro.AnoLetivo, config, False, "teste", "127.0.0.1", Nothing).Item1)
                    ' Bruno follows his class's timetable in SIGE3: the lessons' export clears that on his card.
                    Dim cartao = ws.GetUtilizadorByExternalID(bruno)
                    cartao.HorarioTurma = True
                    ws.SalvarUtilzador2(cartao)
                    ' An empty string is the export's result when no error stopped it.
                    Assert.Equal("", New ExportacaoHorariosSige().ExportarHorarios_V2({turma.Turma.Pk_Turma}.ToList(), TurmaDeQuatro.AnoLetivo, New Date(2026, 9, 14), New Date(2027, 6, 30), segunda, False, False, "teste", "127.0.0.1", Nothing, ws))
                    Assert.Equal(4, servico.CreateUsers(url, turmas, False, False, 1, TurmaDeQuatro.AnoLetivo, config, False, "teste", "127.0.0.1", Nothing).Item1)

                    ' One timetable entry per student.
                    Assert.Equal(4, ws.GetAllHorario().Length)
                    Dim cartaoAna = ws.GetUtilizadorByExternalID(ana)
                    ' The single lunch-exit flag fills both the Seg and Dom lunch flags of the
                    ' card.
                    Assert.Equal({False, True, True}, {cartaoAna.SaidaLivre, cartaoAna.AutorizaSaidaAlmocoSeg, cartaoAna.AutorizaSaidaAlmocoDom})
                    cartao = ws.GetUtilizadorByExternalID(bruno)
                    ' The second student's enrolment was never given exit flags, so the card's
                    ' nullable flags stay Nothing.
                    Assert.Equal({Nothing, Nothing}, {cartao.SaidaLivre, cartao.AutorizaSaidaAlmocoSeg})
                    Assert.Equal("A", cartao.Turma.Nome)
                End Sub)
        End Using
    End Sub

End Class
