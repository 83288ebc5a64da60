' Holds one row with AnoLectivo and Aluno as text, the Integer keys PK_Aluno, FK_Turma and
' PK_MatriculaAlunoFCT, and Nome_Turma as text. The constructor assigns all six private fields,
' and each property is a plain get/set with no validation.
Namespace DALDTOs
Public Class DTORelacaoAlunosEmpresa
    ''' <summary>
    ''' PKMatriculaAlunoFCT is the fourth parameter, but its field is declared last. PKALuno,
    ''' PKMatriculaAlunoFCT and FKTurma are all Integer, so reordering them at a call site compiles
    ''' and mixes up the keys.
    ''' </summary>
    Public Sub New(AnoLect As String, NomeAluno As String, PKALuno As Integer, PKMatriculaAlunoFCT As Integer, NomeTurma As String, FKTurma As Integer)
        _AnoLectivo = AnoLect
        _Aluno = NomeAluno
        _PK_Aluno = PKALuno
        _PK_MatriculaAlunoFCT = PKMatriculaAlunoFCT
        _Nome_Turma = NomeTurma
        _FK_Turma = FKTurma
    End Sub

    ''' <summary>
    ''' AnoLectivo is a String, so any comparison on it is textual rather than numeric.
    ''' </summary>
    Private _AnoLectivo As String
    Public Property AnoLectivo() As String
        Get
            Return _AnoLectivo
        End Get
        Set(ByVal value As String)
            _AnoLectivo = value
        End Set
    End Property

    Private _Aluno As String
    Public Property Aluno() As String
        Get
            Return _Aluno
        End Get
        Set(ByVal value As String)
            _Aluno = value
        End Set
    End Property

    Private _PK_Aluno As Integer
    Public Property PK_Aluno() As Integer
        Get
            Return _PK_Aluno
        End Get
        Set(ByVal value As Integer)
            _PK_Aluno = value
        End Set
    End Property

    Private _Nome_Turma As String
    Public Property Nome_Turma() As String
        Get
            Return _Nome_Turma
        End Get
        Set(ByVal value As String)
            _Nome_Turma = value
        End Set
    End Property

    Private _FK_Turma As Integer
    Public Property FK_Turma() As Integer
        Get
            Return _FK_Turma
        End Get
        Set(ByVal value As Integer)
            _FK_Turma = value
        End Set
    End Property

    Private _PK_MatriculaAlunoFCT As Integer
    Public Property PK_MatriculaAlunoFCT() As Integer
        Get
            Return _PK_MatriculaAlunoFCT
        End Get
        Set(ByVal value As Integer)
            _PK_MatriculaAlunoFCT = value
        End Set
    End Property
End Class
End Namespace
