Namespace DALDTOs
''' <summary>
''' One step of a student's school path, placed by its school year (AnoLectivo_Inteiro, e.g.
''' 2015; 0 when unknown).
''' </summary>
Public Class DTOPercursoEscolarAluno
    Public Property AnoLectivo_Inteiro As Integer
End Class
End Namespace
