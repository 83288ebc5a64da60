' Creates ten curricular modules, numbered 11 to 20 and named Módulo 11 to Módulo 20, under
' internal codes 6064 to 6073. None of them is linked to a matrix here. Run passes pkEscola to
' MotherRun, and ChildRun holds the calls.
Imports GalmelioDAL
Imports SubSonic
Imports GalmelioMais.Core

Friend Class Prof_2012307
    Inherits AtualizacaoHelper
    Implements IUpdateBD
#Region " Implementação do IUpdateBD "
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.307: * Criação de módulos no Curso de Canto
        ' ***************************************************************************************************************************************************************

        Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 6064, "Prof_2012307")
        ' Each call pairs number n with internal code 6053 + n, so 11 goes with 6064 and 20 with
        ' 6073. These codes pick up right after 6061 to 6063 from 2012.305 and end just before
        ' 6074, where 2012.310 starts. Other updates find modules by internal code through
        ' DaIDModuloPeloCodigoInterno, so the codes must not overlap.
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 6065, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(13, "13", "Módulo 13", 0, 6066, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(14, "14", "Módulo 14", 0, 6067, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(15, "15", "Módulo 15", 0, 6068, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(16, "16", "Módulo 16", 0, 6069, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(17, "17", "Módulo 17", 0, 6070, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(18, "18", "Módulo 18", 0, 6071, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(19, "19", "Módulo 19", 0, 6072, "Prof_2012307")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(20, "20", "Módulo 20", 0, 6073, "Prof_2012307")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.307"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 12, 16, 14, 25, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
#End Region

End Class
