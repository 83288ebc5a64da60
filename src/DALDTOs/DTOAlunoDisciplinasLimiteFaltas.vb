' Holds two Boolean flags for a student, keyed by FK_Aluno. The constructor sets them.
Namespace DALDTOs
Public Class DTOAlunoDisciplinasLimiteFaltas

    Property FK_Aluno As Integer
    Property Ultrapasou_MX As Boolean
    Property Ultrapassou_MI As Boolean

    Sub New(FKAluno As Integer, UltrapasouMX As Boolean, UltrapassouMI As Boolean)
        Me.FK_Aluno = FKAluno
        Me.Ultrapasou_MX = UltrapasouMX
        Me.Ultrapassou_MI = UltrapassouMI
    End Sub
End Class
End Namespace
