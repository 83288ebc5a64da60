' Holds one enrolment line of a student in a subject: the line key, the process number, the
' student, class and subject names, and the enrolment situation key. Private fields sit behind
' read-write properties grouped in regions. The constructor sets all six values at once.
Namespace DALDTOs
''' <summary>
''' Struct usado por materias.vb
''' </summary>
''' <remarks></remarks>
Public Class DTOValidadorSituacaoDisc

#Region "Variáveis"

    Dim _PK_LinhaMatricula As Integer
    Dim _Numero_Processo As Integer
    Dim _Nome_Aluno As String
    Dim _Nome_Turma As String
    Dim _Nome_Disciplina As String
    ''' <summary>
    ''' The situation is kept only as an integer key, with no text form, unlike the per-year
    ''' situation texts in DTOValidadorDiscipNF.
    ''' </summary>
    Dim _FK_SituacaoMatricula As Integer

#End Region

#Region "Properties"

    ''' <summary>
    ''' This property is exposed as FK_LinhaMatricula, although its field is _PK_LinhaMatricula and
    ''' the constructor argument is PKLinhaMatricula. All three names refer to the same stored
    ''' value.
    ''' </summary>
    Public Property FK_LinhaMatricula() As Integer
        Get
            Return _PK_LinhaMatricula
        End Get
        Set(ByVal value As Integer)
            _PK_LinhaMatricula = value
        End Set
    End Property

    Public Property Numero_Processo() As Integer
        Get
            Return _Numero_Processo
        End Get
        Set(ByVal value As Integer)
            _Numero_Processo = value
        End Set
    End Property

    Public Property Nome_Aluno() As String
        Get
            Return _Nome_Aluno
        End Get
        Set(ByVal value As String)
            _Nome_Aluno = value
        End Set
    End Property

    Public Property Nome_Turma() As String
        Get
            Return _Nome_Turma
        End Get
        Set(ByVal value As String)
            _Nome_Turma = value
        End Set
    End Property

    Public Property Nome_Disciplina() As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(ByVal value As String)
            _Nome_Disciplina = value
        End Set
    End Property

    Public Property FK_SituacaoMatricula() As Integer
        Get
            Return _FK_SituacaoMatricula
        End Get
        Set(ByVal value As Integer)
            _FK_SituacaoMatricula = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The constructor writes the fields directly rather than through the properties. Its argument
    ''' order matches the field declaration order.
    ''' </summary>
    Public Sub New(ByVal PKLinhaMatricula As Integer, ByVal NumeroProcesso As Integer, ByVal NomeAluno As String, ByVal NomeTurma As String, ByVal NomeDisciplina As String, ByVal FKSituacaoMatricula As Integer)
        _PK_LinhaMatricula = PKLinhaMatricula
        _Numero_Processo = NumeroProcesso
        _Nome_Aluno = NomeAluno
        _Nome_Turma = NomeTurma
        _Nome_Disciplina = NomeDisciplina
        _FK_SituacaoMatricula = FKSituacaoMatricula
    End Sub

End Class
End Namespace
