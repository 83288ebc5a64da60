' Carries one row of a search over students. The constructor copies seven arguments into private
' fields, and each property is a plain get/set over one field, with no validation. Ano and Turma
' are held as text while FK_Turma holds an Integer key, and the class keeps both forms side by
' side without checking that they agree.
Namespace DALDTOs
Public Class DTOProcuraAlunos
    ''' <summary>
    ''' Parameter names differ from the properties they fill: ProcessoAluno goes to Processo,
    ''' ResultadoPesquisa to ResultadoProcura, NomeDoAluno to NomeAluno, AnoAluno to Ano, TurmaAluno
    ''' to Turma and IDTurma to FK_Turma.
    ''' </summary>
    Public Sub New(PKAluno As Integer, ProcessoAluno As Integer, ResultadoPesquisa As String, NomeDoAluno As String, AnoAluno As String, TurmaAluno As String, IDTurma As Integer)
        _PK_Aluno = PKAluno
        _Processo = ProcessoAluno
        _ResultadoProcura = ResultadoPesquisa
        _NomeAluno = NomeDoAluno
        _Ano = AnoAluno
        _Turma = TurmaAluno
        _FK_Turma = IDTurma
    End Sub
    Private _PK_Aluno As Integer
    Public Property PK_Aluno() As Integer
        Get
            Return _PK_Aluno
        End Get
        Set(ByVal value As Integer)
            _PK_Aluno = value
        End Set
    End Property

    Private _Processo As Integer
    Public Property Processo() As Integer
        Get
            Return _Processo
        End Get
        Set(ByVal value As Integer)
            _Processo = value
        End Set
    End Property

    Private _ResultadoProcura As String
    Public Property ResultadoProcura() As String
        Get
            Return _ResultadoProcura
        End Get
        Set(ByVal value As String)
            _ResultadoProcura = value
        End Set
    End Property

    Private _NomeAluno As String
    Public Property NomeAluno() As String
        Get
            Return _NomeAluno
        End Get
        Set(ByVal value As String)
            _NomeAluno = value
        End Set
    End Property

    Private _Ano As String
    Public Property Ano() As String
        Get
            Return _Ano
        End Get
        Set(ByVal value As String)
            _Ano = value
        End Set
    End Property

    Private _Turma As String
    Public Property Turma() As String
        Get
            Return _Turma
        End Get
        Set(ByVal value As String)
            _Turma = value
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
End Class
End Namespace
