' Carries one student's row within a class, including the enrolment identifier and its situation.
' The situation date is kept as a preformatted string, not a Date. Every value is assigned once
' through the constructor into public auto-properties.
Namespace DALDTOs
Public Class DTOAlunoTurma_InovarAlunos
    Public Property _NumOrdem As Integer
    Public Property _FKAluno As Integer
    Public Property _NomeAluno As String
    Public Property _Idade As Integer
    Public Property _Processo As Integer
    Public Property _IDMatricula As Integer
    Public Property _SituacaoMatricula As String
    Public Property _DataSituacaoMatricula As String

    ''' <summary>
    ''' Age comes before process number here, which is the reverse of DTOAlunoTurmaParaEmail. Both
    ''' are Integer, so a swapped call compiles and silently mixes the two values.
    ''' </summary>
    Public Sub New(OrdemNaTurma As Integer, FKAluno As Integer, Aluno As String, IdadeAluno As Integer, NumeroProcesso As Integer, PKMatricula As Integer, SituacaoMatricula As String, DataSituacaoMatricula As String)
        _NumOrdem = OrdemNaTurma
        _FKAluno = FKAluno
        _NomeAluno = Aluno
        _Idade = IdadeAluno
        _Processo = NumeroProcesso
        _IDMatricula = PKMatricula
        _SituacaoMatricula = SituacaoMatricula
        _DataSituacaoMatricula = DataSituacaoMatricula
    End Sub
End Class
End Namespace
