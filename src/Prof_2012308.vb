' Renames a discipline, replacing the name Classe de Conjunto e concertos with Prática de Conjunto
' through CorrigeNomeDisciplina; pkEscola is not used.
Imports SubSonic

Friend Class Prof_2012308
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region " Implementação do IUpdateBD "
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.308: Correção do nome das disciplinas: Prática de Conjunto de Música de Conjunto
        ' ***************************************************************************************************************************************************************

        Actualizacoes_Funcoes2.CorrigeNomeDisciplina("Classe de Conjunto e concertos", "Prática de Conjunto")

    End Sub
    ''' <summary>
    ''' The version string matches the class name with a dot after 2012, as in the other update
    ''' classes.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.308"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 12, 28, 15, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        ' Run passes pkEscola to MotherRun, as every update class here does.
        MotherRun(pkEscola)
    End Sub
#End Region

End Class
