''' <summary>
''' An imported timetable's subject of a class (class and subject text keys), with the subject it
''' stands for here and its group, shift and type; see IHorario.AssociarDisciplina.
''' </summary>
Public Class TuploTurmaDisciplinaTurno
    Public Property TurmaIn As String
    Public Property DisciplinaIn As String
    Public Property DisciplinaOut As Integer
    Public Property Grupo As Integer
    Public Property Turno As Integer
    Public Property Tipo As Integer
End Class
