' Carries one student row of a class listing; the constructor sets all six values, and every
' property stays writable afterwards.
Namespace DALDTOs
Public Class DTOListaAlunosDirectorTurma
    Public Property NumOrdem As Integer
    Public Property FK_Aluno As Integer
    Public Property NomeAluno As String
    Public Property Idade As Integer
    Public Property Processo As Integer
    Public Property IDMatricula As Integer

    ''' <summary>
    ''' Assigns the underscore backing fields of the auto-implemented properties directly, so no
    ''' setter logic runs.
    ''' </summary>
    Public Sub New(ByVal OrdemNaTurma As Integer, FKAluno As Integer, Aluno As String, IdadeAluno As Integer, NumeroProcesso As Integer, PKMatricula As Integer)
        _NumOrdem = OrdemNaTurma
        _FK_Aluno = FKAluno
        _NomeAluno = Aluno
        _Idade = IdadeAluno
        _Processo = NumeroProcesso
        _IDMatricula = PKMatricula
    End Sub

End Class
End Namespace
