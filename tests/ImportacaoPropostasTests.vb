Imports BriteRix.DAL

Public Class ImportacaoPropostasTests

    <Fact>
    Public Sub AProposalsImportIsFoundByTheDateOfItsMeeting()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes")
            Dim serv As New ImportacaoPropostasService()
            ' The returned key is what the grade below links to through Fk_ImportacaoProposta, and
            ' 20 March is the date the lookup must later give back for that grade.
            Dim idImportacao As Integer = serv.SaveImportacaoProposta(dados.IDTurma, 2, New Date(2026, 3, 20), 7, TurmaFCT.Utilizador, False, "127.0.0.1", False)
            Dim nota As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = dados.IDLinhaFCT(0), .Nota = 15, .Fk_ImportacaoProposta = idImportacao}
            nota.Save(TurmaFCT.Utilizador)

            Assert.Equal(New Date(2026, 3, 20), serv.GetDataImportouNotaProposta(nota.Pk_LinhaMatriculaModulo))
            ' A grade key of 0 matches no saved grade, and the lookup then answers 1 January 1900
            ' instead of failing.
            Assert.Equal(New Date(1900, 1, 1), serv.GetDataImportouNotaProposta(0))
        End Using
    End Sub

    <Fact>
    Public Sub MovingTheMeetingKeepsTheImportAndMovesOnlyTheGradesDatedOnTheOldDay()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes")
            Dim serv As New ImportacaoPropostasService()
            Dim idImportacao As Integer = serv.SaveImportacaoProposta(dados.IDTurma, 2, New Date(2026, 3, 20), 7, TurmaFCT.Utilizador, False, "127.0.0.1", False)
            Dim doDia As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = dados.IDLinhaFCT(0), .Nota = 15, .DataNota = New Date(2026, 3, 20), .Fk_ImportacaoProposta = idImportacao}
            doDia.Save(TurmaFCT.Utilizador)
            Dim outroDia As New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = dados.IDLinhaFCT(0), .Nota = 12, .DataNota = New Date(2026, 2, 10), .Fk_ImportacaoProposta = idImportacao}
            outroDia.Save(TurmaFCT.Utilizador)

            ' Saving again for the same class and the same second argument, now with the sixth
            ' argument True and the date 27 March, returns the existing key instead of creating a
            ' second import.
            Assert.Equal(idImportacao, serv.SaveImportacaoProposta(dados.IDTurma, 2, New Date(2026, 3, 27), 7, TurmaFCT.Utilizador, True, "127.0.0.1", False))

            ' The lookup by class and second argument returns the key paired with the new meeting
            ' date.
            Assert.Equal(Tuple.Create(idImportacao, New Date(2026, 3, 27)), serv.GetImportacaoPropostas_PK_e_DataReuniao(dados.IDTurma, 2, False))
            ' Only the grade dated on the old meeting day, 20 March, follows the meeting to the
            ' 27th.
            Assert.Equal(New Date(2026, 3, 27), New LinhaMatriculaModulo(doDia.Pk_LinhaMatriculaModulo).DataNota)
            ' The grade dated 10 February keeps its own date even though it belongs to the same
            ' import.
            Assert.Equal(New Date(2026, 2, 10), New LinhaMatriculaModulo(outroDia.Pk_LinhaMatriculaModulo).DataNota)
            ' With the last argument True, the lookup finds no import and gives key 0.
            Assert.Equal(0, serv.GetImportacaoPropostas_PK_e_DataReuniao(dados.IDTurma, 2, True).Item1)
        End Using
    End Sub

End Class
