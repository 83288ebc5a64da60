' Creates three modules named Naipe VII to Naipe IX, numbered 7 to 9 under internal codes 6074 to
' 6076, then links them to one matrix. The course is found through GetPKCursoPeloCodigoInterno by
' its internal code 5357. The matrix is then found by that course PK, discipline 910 and 15.
Imports GalmelioDAL
Imports SubSonic
Imports GalmelioMais.Core

Friend Class Prof_2012310
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region " Implementação do IUpdateBD "
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.310: * Criação de módulos para Piano para Organista
        ' ***************************************************************************************************************************************************************

        Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Naipe VII", 0, 6074, "Prof_2012310")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Naipe VIII", 0, 6075, "Prof_2012310")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Naipe IX", 0, 6076, "Prof_2012310")

        'Vai buscar o PK do  curso 
        Dim idCurso As Integer = Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno("SubSonicProvider", 5357)

        Dim PKMatrizID As Integer = 0

        ' Creation must come first, because each link below looks its module up again by internal
        ' code.
        PKMatrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", idCurso, 910, 15)
        ' Unlike 2012.305, which passes an empty last argument, each link here passes the class
        ' name Prof_2012310, the same value given to CriaNovoModuloCurricular.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 7, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6074), "Prof_2012310")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 8, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6075), "Prof_2012310")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(PKMatrizID, 9, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6076), "Prof_2012310")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.310"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 1, 11, 15, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
#End Region

End Class
