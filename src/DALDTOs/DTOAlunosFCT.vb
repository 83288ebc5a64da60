' Groups one student's FCT enrolment with the list of that student's internship placements. Scalar
' values live in private fields behind wrapper properties, while the placements list is an
' auto-property. The constructor sets everything, including the list.
Namespace DALDTOs
Public Class DTOAlunosFCT
    Private _PK_MatriculaAlunoFCT As Integer
    Private _Processo As Integer
    Private _NumOrdemTurma As Integer
    Private _FK_Aluno As Integer
    Private _Nome As String
    ''' <summary>
    ''' Unlike the other members, this is a public auto-property whose name begins with an
    ''' underscore. Callers can replace or mutate the list at any time.
    ''' </summary>
    Public Property _Estagio As List(Of DTOAlunosFCTEstagio)

    Public Property PK_MatriculaAlunoFCT As Integer
        Get
            Return _PK_MatriculaAlunoFCT
        End Get
        Set(value As Integer)
            _PK_MatriculaAlunoFCT = value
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
    Public Property NumOrdemTurma As Integer
        Get
            Return _NumOrdemTurma
        End Get
        Set(value As Integer)
            _NumOrdemTurma = value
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
    Public Property Nome As String
        Get
            Return _Nome
        End Get
        Set(value As String)
            _Nome = value
        End Set
    End Property

    ''' <summary>
    ''' The list reference is stored as passed, not copied. Later changes to the caller's list show
    ''' up here. A Nothing list is accepted, so readers must handle it.
    ''' </summary>
    Public Sub New(PKMAtriculaAlunoFCT As Integer, NumeroProcesso As Integer, OrdemNaTurma As Integer, FKALuno As Integer, NomeAluno As String, Estagio As List(Of DTOAlunosFCTEstagio))
        _PK_MatriculaAlunoFCT = PKMAtriculaAlunoFCT
        _Processo = NumeroProcesso
        _NumOrdemTurma = OrdemNaTurma
        _FK_Aluno = FKALuno
        _Nome = NomeAluno
        _Estagio = Estagio
    End Sub
End Class
End Namespace
