''' <summary>An imported timetable's teacher (name or tax number) and the teacher he stands for here (PK_Professor); see IHorario.AssociarProfessor.</summary>
Public Class TuploProfessor
    Public Property ProfessorInOuNif As String
    Public Property ProfessorOut As Integer
End Class
