''' <summary>An imported timetable's class (its text key) and the class it stands for here (PK_Turma); see IHorario.AssociarTurma.</summary>
Public Class TuploTurma
    Public Property TurmaIn As String
    Public Property TurmaOut As Integer
End Class
