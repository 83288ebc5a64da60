' Holds one student's entry for a recovery exam in a given recovery period. It links to the module
' enrolment line and the class, and records the grade, an optional date and whether the student
' missed the exam. Properties are plain wrappers over private fields, all filled by the
' constructor.
Namespace DALDTOs
Public Class DTOAlunosProvaRecuperacao
    Private _PK_ProvaRecuperacao As Integer
    Private _FK_EpocaRecuperacao As Integer
    Private _FK_Aluno As Integer
    Private _FK_LinhaMatriculaModulo As Integer
    Private _Processo As Integer
    Private _Nome As String
    Private _Turma As String
    ''' <summary>
    ''' The grade is a Double defaulting to 0. Whether the student sat the exam is stored separately
    ''' in _Faltou_Prova.
    ''' </summary>
    Private _Nota As Double
    ''' <summary>
    ''' The date is nullable, so Nothing can stand for "no date recorded". Callers must check
    ''' HasValue before using .Value.
    ''' </summary>
    Private _Data As Date?
    Private _FK_Turma As Integer
    ''' <summary>
    ''' This flag is stored independently of _Nota. Nothing here forces the grade to any value when
    ''' the flag is True.
    ''' </summary>
    Private _Faltou_Prova As Boolean

    Public Property PK_ProvaRecuperacao As Integer
        Get
            Return _PK_ProvaRecuperacao
        End Get
        Set(value As Integer)
            _PK_ProvaRecuperacao = value
        End Set
    End Property
    Public Property FK_EpocaRecuperacao As Integer
        Get
            Return _FK_EpocaRecuperacao
        End Get
        Set(value As Integer)
            _FK_EpocaRecuperacao = value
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
    Public Property Processo As Integer
        Get
            Return _Processo
        End Get
        Set(value As Integer)
            _Processo = value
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
    Public Property Turma As String
        Get
            Return _Turma
        End Get
        Set(value As String)
            _Turma = value
        End Set
    End Property
    Public Property Nota As Double
        Get
            Return _Nota
        End Get
        Set(value As Double)
            _Nota = value
        End Set
    End Property
    ''' <summary>
    ''' This property appears after Nota, but in the constructor the same value is the fourth
    ''' argument, right after the student key.
    ''' </summary>
    Public Property FK_LinhaMatriculaModulo As Integer
        Get
            Return _FK_LinhaMatriculaModulo
        End Get
        Set(value As Integer)
            _FK_LinhaMatriculaModulo = value
        End Set
    End Property
    Public Property Data As Date?
        Get
            Return _Data
        End Get
        Set(value As Date?)
            _Data = value
        End Set
    End Property
    Public Property FK_Turma As Integer
        Get
            Return _FK_Turma
        End Get
        Set(value As Integer)
            _FK_Turma = value
        End Set
    End Property
    Public Property Faltou_Prova As Boolean
        Get
            Return _Faltou_Prova
        End Get
        Set(value As Boolean)
            _Faltou_Prova = value
        End Set
    End Property

    ''' <summary>
    ''' The argument order is exam key, period key, student key, module-line key, process, name,
    ''' class name, grade, date, class key, missed flag. The class name comes early and the class
    ''' key near the end.
    ''' </summary>
    Public Sub New(PKProvaRecuperacao As Integer, FKEpocaRecuperacao As Integer, FKAluno As Integer, FKLinhaMatriculaModulo As Integer, NumeroProcesso As Integer, NomeAluno As String, NomeTurma As String, NotaAvaliacao As Double, DataNota As Date?, FKTurma As Integer, FaltouProva As Boolean)
        _PK_ProvaRecuperacao = PKProvaRecuperacao
        _FK_EpocaRecuperacao = FKEpocaRecuperacao
        _FK_Aluno = FKAluno
        _FK_LinhaMatriculaModulo = FKLinhaMatriculaModulo
        _Processo = NumeroProcesso
        _Nome = NomeAluno
        _Turma = NomeTurma
        _Nota = NotaAvaliacao
        _Data = DataNota
        _FK_Turma = FKTurma
        _Faltou_Prova = FaltouProva
    End Sub
End Class
End Namespace
