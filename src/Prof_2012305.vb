' Creates three curricular modules, numbered 8 to 10 under internal codes 6061 to 6063, and links
' them to two existing matrices found by course, discipline and a third argument. ChildRun must
' create the modules before linking them, because each link looks the module up again by the same
' internal code.
Imports SubSonic
Imports GalmelioDAL
Imports GalmelioMais.Core

Friend Class Prof_2012305
    Inherits AtualizacaoHelper
    Implements IUpdateBD
#Region " Implementação do IUpdateBD "
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.305: Criação de 3 novos modulos no Curso de Musica
        ' ***************************************************************************************************************************************************************

        ' Criação de 3 modulos 
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6061, "Prof_2012305")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6062, "Prof_2012305")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 6063, "Prof_2012305")

        Dim PKMatrizID As Integer = 0


        ' The trailing comment marks this matrix as year 10; it receives all three new modules,
        ' with the second argument matching each module's number.
        PKMatrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5349, 876, 14) 'Ano 10
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 8, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6061), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 9, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6062), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 10, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6063), "")

        ' The year-11 matrix differs only in the course argument, 5328 instead of 5349, and
        ' receives just module 9 (code 6062).
        PKMatrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5328, 876, 14) 'Ano 11
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 9, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6062), "")

    End Sub

    Public Overrides Function Version() As String
        Return "2012.305"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 11, 25, 14, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
#End Region

End Class
