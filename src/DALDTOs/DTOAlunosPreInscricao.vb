' Represents a student's pre-registration for a course. It holds the student's name, the course
' key and name, and the pre-registration's own key. Properties wrap private fields that the
' constructor sets together.
Namespace DALDTOs
Public Class DTOAlunosPreInscricao
    Private _Nome As String
    Private _FK_Curso As Integer
    Private _Curso As String
    Private _PK_PreInscricaoAluno As Integer
    Public Property Nome As String
        Get
            Return _Nome
        End Get
        Set(value As String)
            _Nome = value
        End Set
    End Property
    Public Property FK_Curso As Integer
        Get
            Return _FK_Curso
        End Get
        Set(value As Integer)
            _FK_Curso = value
        End Set
    End Property
    Public Property Curso As String
        Get
            Return _Curso
        End Get
        Set(value As String)
            _Curso = value
        End Set
    End Property
    Public Property PK_PreInscricaoAluno As Integer
        Get
            Return _PK_PreInscricaoAluno
        End Get
        Set(value As Integer)
            _PK_PreInscricaoAluno = value
        End Set
    End Property

    ''' <summary>
    ''' The name comes first and the pre-registration key last, which is the opposite of most DTOs
    ''' here where the key leads. The course key and name arrive as a separate pair.
    ''' </summary>
    Public Sub New(NomeAluno As String, FKCurso As Integer, NomeCurso As String, PKPreInscricao As Integer)
        _Nome = NomeAluno
        _FK_Curso = FKCurso
        _Curso = NomeCurso
        _PK_PreInscricaoAluno = PKPreInscricao
    End Sub
End Class
End Namespace
