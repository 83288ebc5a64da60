''' <summary>An imported timetable's room (its text key) and the room it stands for here (PK_Sala); see IHorario.AssociarSala.</summary>
Public Class TuploSala
    Public Property SalaIn As String
    Public Property SalaOut As Integer
End Class
