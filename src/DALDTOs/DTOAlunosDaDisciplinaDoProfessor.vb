' Represents one student in a subject's class list. It holds the class order number, age,
' enrolment situation, process number, the enrolment and enrolment-line keys, and the turno. Every
' property simply reads or writes its private field, and the constructor sets all nine at once. No
' value is checked or derived.
Namespace DALDTOs
Public Class DTOAlunosDaDisciplinaDoProfessor
    Private _NumOrdem As Integer
    Private _FK_Aluno As Integer
    Private _NomeAluno As String
    Private _Idade As Integer
    ''' <summary>
    ''' The situation is free text taken as given; nothing here restricts it to a fixed set of
    ''' values.
    ''' </summary>
    Private _Situacao As String
    Private _Processo As Integer
    Private _IDMatricula As Integer
    Private _IDLinhaMatricula As Integer
    Private _Numero_Turno As Integer

    Public Property NumOrdem As Integer
        Get
            Return _NumOrdem
        End Get
        Set(value As Integer)
            _NumOrdem = value
        End Set
    End Property
    Public Property FK_Aluno As Integer
        Get
            Return _FK_Aluno
        End Get
        Set(value As Integer)
            _FK_Aluno = value
        End Set
    End Property
    Public Property NomeAluno As String
        Get
            Return _NomeAluno
        End Get
        Set(value As String)
            _NomeAluno = value
        End Set
    End Property
    Public Property Idade As Integer
        Get
            Return _Idade
        End Get
        Set(value As Integer)
            _Idade = value
        End Set
    End Property
    Public Property Situacao As String
        Get
            Return _Situacao
        End Get
        Set(value As String)
            _Situacao = value
        End Set
    End Property
    Public Property Processo As Integer
        Get
            Return _Processo
        End Get
        Set(value As Integer)
            _Processo = value
        End Set
    End Property
    ''' <summary>
    ''' IDMatricula is filled from the PKMatricula argument and IDLinhaMatricula from
    ''' PKLinhaMatricula. They are separate keys, so keep them distinct.
    ''' </summary>
    Public Property IDMatricula As Integer
        Get
            Return _IDMatricula
        End Get
        Set(value As Integer)
            _IDMatricula = value
        End Set
    End Property
    Public Property IDLinhaMatricula As Integer
        Get
            Return _IDLinhaMatricula
        End Get
        Set(value As Integer)
            _IDLinhaMatricula = value
        End Set
    End Property
    ''' <summary>
    ''' The turno is a plain Integer. The type gives it no "no turno" marker, so an unset value
    ''' reads as 0.
    ''' </summary>
    Public Property Numero_Turno As Integer
        Get
            Return _Numero_Turno
        End Get
        Set(value As Integer)
            _Numero_Turno = value
        End Set
    End Property

    ''' <summary>
    ''' The argument order is order number, student key, name, age, situation, process, enrolment
    ''' key, line key, turno. This differs from other DTOs in the namespace, where process comes
    ''' before age. Seven of the arguments are Integer, so mistakes compile silently.
    ''' </summary>
    Public Sub New(NumeroOrdemTurma As Integer, FKAluno As Integer, NomeDoAluno As String, IdadeAluno As Integer, SituacaoMatricula As String, NumeroProcesso As Integer, PKMatricula As Integer, PKLinhaMatricula As Integer, NumeroTurno As Integer)
        _NumOrdem = NumeroOrdemTurma
        _FK_Aluno = FKAluno
        _NomeAluno = NomeDoAluno
        _Idade = IdadeAluno
        _Situacao = SituacaoMatricula
        _Processo = NumeroProcesso
        _IDMatricula = PKMatricula
        _IDLinhaMatricula = PKLinhaMatricula
        _Numero_Turno = NumeroTurno
    End Sub
End Class
End Namespace
