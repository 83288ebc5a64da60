' Database update 2012.677: Run forwards the school key to the inherited MotherRun, and ChildRun
' makes a single call to Actualizacoes_Funcoes2.CorrigeTextoModulo with the text "O Mundo do
' trabalho", the number 96 and the _LogVersao tag.
Imports GalmelioMais.Core

Class Prof_2012677
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.677"
    Public Overrides Function Version() As String
        Return "2012.677"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 11, 27, 17, 35, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
    Public Overrides Sub ChildRun(pkEscola As Integer)
        Actualizacoes_Funcoes2.CorrigeTextoModulo("O Mundo do trabalho", 96, _LogVersao)
    End Sub
End Class
