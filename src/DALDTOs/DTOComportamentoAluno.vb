Namespace DALDTOs
    ''' <summary>One behaviour record of a student, as ComportamentoAlunoService gives it to the calendar.</summary>
    Public Class DTOComportamentoAluno
        Public Property Data As Date
        Public Property AlunoNome As String
        Public Property Grau As Integer
        Public Property Nome_Disciplina As String
        Public Property Comportamento As String
    End Class
End Namespace
