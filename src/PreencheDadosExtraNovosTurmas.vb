''' <summary>
''' Fills the new settings of each class's DadosExtra (the lesson-summary and students' keys) from
''' the school's configuration, through AuxiliosServiceNew.ReplicaConfiguracoesNosDadosExtraTurmas:
''' only classes whose values differ are written.
''' </summary>
Public Class PreencheDadosExtraNovosTurmas

    Public Sub Run()
        Call New DAL.AuxiliosServiceNew().ReplicaConfiguracoesNosDadosExtraTurmas("Atualizacao", "")
    End Sub

End Class
