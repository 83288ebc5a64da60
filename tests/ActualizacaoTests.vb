Imports BriteRix.DAL
Imports GalmelioMais.Core

Public Class ActualizacaoTests

    Private Shared Function Conta(tabela As String) As Integer
        Return CInt(SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT COUNT(*) FROM " & tabela).Rows(0)(0))
    End Function

    <Fact>
    Public Sub FreshDatabasesAreBroughtUpToDateAndASecondRunAddsNothing()
        Using bd = BasesDeDados.Actualizadas()
            Console.WriteLine(String.Join(vbLf, BasesDeDados.ErrosActualizacao))
            Assert.Empty(BasesDeDados.ErrosActualizacao)
            Assert.Equal(2026001, New ActualizacaoService().DaVersaoBaseDadosWeb(1))
            Assert.True(Conta("C_Cursos_UFCD_Profissional") > 0)
            Dim contagens = {Conta("C_Curso"), Conta("C_MatrizCurricular"), Conta("C_ModuloCurricular"), Conta("C_Cursos_UFCD_Profissional")}
            Assert.True(contagens(0) > 0 AndAlso contagens(1) > 0 AndAlso contagens(2) > 0)

            Assert.Empty(New ActualizacaoService().FazActualizacoesWeb(1, BasesDeDados.Versao, ""))
            Assert.Equal(contagens, {Conta("C_Curso"), Conta("C_MatrizCurricular"), Conta("C_ModuloCurricular"), Conta("C_Cursos_UFCD_Profissional")})
        End Using
    End Sub

End Class
