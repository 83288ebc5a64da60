' Holds one student's row of class data together with the contact details used when sending email:
' the student's personal and institutional addresses and the EE name with its personal and
' institutional addresses. All values are set once through the constructor and exposed as
' auto-implemented properties with no validation.
Namespace DALDTOs
Public Class DTOAlunoTurmaParaEmail
    Public Property NumOrdem As Integer
    Public Property FK_Aluno As Integer
    Public Property NomeAluno As String
    Public Property Processo As Integer
    Public Property Idade_Aluno As Integer
    Public Property IDMatricula As Integer
    Public Property Email_Aluno As String
    Public Property Email_Aluno_Institucional As String
    Public Property Nome_EE As String
    Public Property Email_EE As String
    Public Property Email_EE_Institucional As String
    Public Property Situacao As String


    ''' <summary>
    ''' Arguments are positional and do not follow the property order. The two institutional
    ''' addresses come after EmailEE, and the situation string comes last. Because several adjacent
    ''' parameters are strings, swapping two of them still compiles, so callers must match this
    ''' exact sequence.
    ''' </summary>
    Public Sub New(OrdemNaTurma As Integer, FKAluno As Integer, Aluno As String, NumeroProcesso As Integer, IdadeAluno As Integer, PKMatricula As Integer, EmailAluno As String, NomeEE As String, EmailEE As String, emailAlunoInst As String, emailEEInst As String, situacaoAluno As String)
        Me.NumOrdem = OrdemNaTurma
        Me.FK_Aluno = FKAluno
        Me.NomeAluno = Aluno
        Me.Processo = NumeroProcesso
        Me.Idade_Aluno = IdadeAluno
        Me.IDMatricula = PKMatricula
        Me.Email_Aluno = EmailAluno
        Me.Nome_EE = NomeEE
        Me.Email_EE = EmailEE
        Me.Email_Aluno_Institucional = emailAlunoInst
        Me.Email_EE_Institucional = emailEEInst
        Me.Situacao = situacaoAluno
    End Sub
End Class
End Namespace
