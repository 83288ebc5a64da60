''' <summary>
''' The years of a three-year course, by the key of the class's year (Turma.Fk_Ano): 14, 15 and 16
''' are the 10th, 11th and 12th years, as LogService and VerificaAlunoMatriculadoAnosAnterioresDaTurma
''' read them.
''' </summary>
Public Enum Ano
    _10ºAno = 14
    _11ºAno = 15
    _12ºAno = 16
End Enum
