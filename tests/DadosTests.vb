Imports BriteRix.DAL

Public Class DadosTests

    <Fact>
    Public Sub AMainDatabaseRecordIsSavedLoadedListedJoinedAndDeleted()
        Using bd As New BasesDeDados()
            Dim tipo As New TipoAvaliacao()
            tipo.Pk_TipoAvaliacao = 2
            tipo.Designacao = "Interna"
            tipo.Save("teste")
            Dim matriz As New MatrizCurricular()
            matriz.Fk_Curso = 7
            matriz.Fk_Disciplina = 3
            matriz.Fk_TipoAvaliacao = tipo.Pk_TipoAvaliacao
            matriz.CargaHorariaTotal = 100
            matriz.Save("teste")
            Assert.True(matriz.Pk_MatrizCurricular > 0)

            Assert.Equal(100.0, New MatrizCurricular(matriz.Pk_MatrizCurricular).CargaHorariaTotal)
            Assert.Single(New MatrizCurricularCollection().Where(MatrizCurricular.Columns.Fk_Curso, 7).Load())
            Assert.Single(New TipoAvaliacaoController().FetchAll())
            Dim ds = DB.Select(TipoAvaliacao.DesignacaoColumn.QualifiedName).From(MatrizCurricular.Schema) _
                .InnerJoin(TipoAvaliacao.Pk_TipoAvaliacaoColumn, MatrizCurricular.Fk_TipoAvaliacaoColumn) _
                .Where(MatrizCurricular.Fk_CursoColumn).IsEqualTo(7).ExecuteDataSet()
            Assert.Equal("Interna", ds.Tables(0).Rows(0)(0))

            Call New MatrizCurricularController().Delete(matriz.Pk_MatrizCurricular)
            Assert.Empty(New MatrizCurricularController().FetchAll())
        End Using
    End Sub

    <Fact>
    Public Sub AnIdentificationDatabaseRecordIsSavedListedAndDeleted()
        Using bd As New BasesDeDados()
            Dim motivo As New DALIDENT.MotivoDisciplinar()
            motivo.Codigo = "M1"
            motivo.Descricao = "Atraso"
            motivo.Save("teste")
            Assert.Equal("Atraso", New DALIDENT.MotivoDisciplinar(motivo.Pk_MotivoDisciplinar).Descricao)
            Assert.Single(New DALIDENT.MotivoDisciplinarCollection().Load())
            DALIDENT.MotivoDisciplinar.Destroy(motivo.Pk_MotivoDisciplinar)
            Assert.Empty(New DALIDENT.MotivoDisciplinarCollection().Load())
        End Using
    End Sub

    <Fact>
    Public Sub AnImagesDatabaseRecordIsSavedListedAndDeleted()
        Using bd As New BasesDeDados()
            Dim registo As New DALIMAGENS.LogHorario()
            registo.Turma = "10A"
            registo.Professor = "Ana"
            registo.Save("teste")
            Assert.Equal("Ana", New DALIMAGENS.LogHorario(registo.Pk_LogHorario).Professor)
            Assert.Single(New DALIMAGENS.LogHorarioController().FetchAll())
            Call New DALIMAGENS.LogHorarioController().Destroy(registo.Pk_LogHorario)
            Assert.Empty(New DALIMAGENS.LogHorarioController().FetchAll())
        End Using
    End Sub

    <Fact>
    Public Sub AMiretecDatabaseRecordIsSavedListedAndDeleted()
        Using bd As New BasesDeDados()
            Dim aluno As New DALMiretec.Ident()
            aluno.Numero = 41
            aluno.Nome = "Rui Sousa"
            aluno.Save("teste")
            Assert.Equal("Rui Sousa", New DALMiretec.Ident(41).Nome)
            Assert.Single(New DALMiretec.IdentController().FetchAll())
            Call New DALMiretec.IdentController().Destroy(41)
            Assert.Empty(New DALMiretec.IdentController().FetchAll())
        End Using
    End Sub

    <Fact>
    Public Sub AGestRecDatabaseRecordIsSavedListedAndDeleted()
        Using bd As New BasesDeDados()
            Dim util As New DALGESTREC.UtilVencimento()
            util.Login = "asousa"
            util.Nome = "Ana Sousa"
            util.Senha = "x"
            util.Tipo = 1
            util.Save("teste")
            Assert.True(util.Id > 0)
            Assert.Equal("Ana Sousa", New DALGESTREC.UtilVencimento(util.Id).Nome)
            Assert.Single(New DALGESTREC.UtilVencimentoController().FetchAll())
            Call New DALGESTREC.UtilVencimentoController().Destroy(util.Id)
            Assert.Empty(New DALGESTREC.UtilVencimentoController().FetchAll())
        End Using
    End Sub

End Class
