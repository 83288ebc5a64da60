Imports BriteRix.DAL
Imports GalmelioMais.Core

Public Class ActualizacaoTests

    ''' <summary>
    ''' Counts the rows of a table in the main database. The table name is put into the SQL text as
    ''' it is given.
    ''' </summary>
    Private Shared Function Conta(tabela As String) As Integer
        Return CInt(SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT COUNT(*) FROM " & tabela).Rows(0)(0))
    End Function

    <Fact>
    Public Sub FreshDatabasesAreBroughtUpToDateAndASecondRunAddsNothing()
        Using bd = BasesDeDados.Actualizadas()
            Assert.Empty(BasesDeDados.ErrosActualizacao)
            ' After the update, the web database of school 1 stands at version 2026001.
            Assert.Equal(2026001, New ActualizacaoService().DaVersaoBaseDadosWeb(1))
            Assert.True(Conta("C_Cursos_UFCD_Profissional") > 0)
            ' The counts are taken before the second run so they can be compared with the counts
            ' after it.
            Dim contagens = {Conta("C_Curso"), Conta("C_MatrizCurricular"), Conta("C_ModuloCurricular"), Conta("C_Cursos_UFCD_Profissional")}
            Assert.True(contagens(0) > 0 AndAlso contagens(1) > 0 AndAlso contagens(2) > 0)
            ' The enrolment situations stand at the keys that the code compares by: 5 NF, 6 MT.
            Dim situacoes = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT Abreviatura FROM D_SituacaoMatricula WHERE PK_SituacaoMatricula IN (5, 6) ORDER BY PK_SituacaoMatricula")
            ' Ordering by key puts 5 before 6, so the abbreviations must come out as NF then MT.
            Assert.Equal({"NF", "MT"}, situacoes.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            ' Every version block records its version, so none runs again at the next start-up.
            Assert.Equal(2, SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT Versao FROM D_VersaoWeb WHERE Versao IN ('2012.026', '2012.121')").Rows.Count)

            ' A second run up to BasesDeDados.Versao returns an empty collection, and the four
            ' counts stay exactly as before.
            Assert.Empty(New ActualizacaoService().FazActualizacoesWeb(1, BasesDeDados.Versao, ""))
            Assert.Equal(contagens, {Conta("C_Curso"), Conta("C_MatrizCurricular"), Conta("C_ModuloCurricular"), Conta("C_Cursos_UFCD_Profissional")})
        End Using
    End Sub

    <Fact>
    Public Sub ASingleStepRunsOnceAndIsRecorded()
        ' The databases are opened with the constructor, not with Actualizadas, so the only step
        ' run here is the one picked below.
        Using bd As New BasesDeDados()
            Dim principal = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString
            ' Rui has document type 1 and Eva has type 2.
            SQL.X(principal, "INSERT INTO D_EncarregadoEducacao (Nome, TipoDocumentoIdentificacao) VALUES (@Nome, @Tipo)", SQL.Parameter("Nome", "Rui"), SQL.Parameter("Tipo", 1))
            SQL.X(principal, "INSERT INTO D_EncarregadoEducacao (Nome, TipoDocumentoIdentificacao) VALUES (@Nome, @Tipo)", SQL.Parameter("Nome", "Eva"), SQL.Parameter("Tipo", 2))
            Dim passo = BDsUpdater.DaPassos().Single(Function(p) p.GetType().Name = "Prof_2012716")

            passo.Run(1)
            ' Ordered by name, Eva comes first. Her type 2 leaves the country NULL, while Rui's
            ' type 1 gets 620.
            Dim paises = SQL.Q(principal, "SELECT FK_PaisEmissorDoc FROM D_EncarregadoEducacao ORDER BY Nome")
            Assert.True(IsDBNull(paises.Rows(0)(0)))
            Assert.Equal(620, CInt(paises.Rows(1)(0)))
            Assert.Equal(1, SQL.Q(principal, "SELECT Versao FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.716")).Rows.Count)

            ' The countries are cleared and the step is run again. Rui stays NULL and the version
            ' is still recorded once, which shows the second Run did not apply the step.
            SQL.X(principal, "UPDATE D_EncarregadoEducacao SET FK_PaisEmissorDoc = NULL")
            passo.Run(1)
            Assert.True(IsDBNull(SQL.Q(principal, "SELECT FK_PaisEmissorDoc FROM D_EncarregadoEducacao WHERE Nome = @Nome", SQL.Parameter("Nome", "Rui")).Rows(0)(0)))
            Assert.Equal(1, SQL.Q(principal, "SELECT Versao FROM D_VersaoWeb WHERE Versao = @Versao", SQL.Parameter("Versao", "2012.716")).Rows.Count)
        End Using
    End Sub

End Class
