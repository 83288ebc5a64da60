' Describes one student's enrolment line together with a turno number. It keeps both the current
' turno and an initial one, so a caller can compare the two after the current value changes. Each
' property is a plain read/write wrapper over its private field, and the constructor fills every
' field in one call.
Namespace DALDTOs
Public Class DTOAlunoTurnoTurma
    Private _FK_Aluno As Integer
    Private _PK_LinhaMatricula As Integer
    Private _FK_Matricula As Integer
    Private _Numero_Ordem As Integer
    Private _Numero_Processo As Integer
    Private _Nome_Aluno As String
    Private _Numero_Turno As Integer
    ''' <summary>
    ''' This field is set only from the constructor or the property setter and is never derived from
    ''' _Numero_Turno. Both values stay as the caller supplied them.
    ''' </summary>
    Private _NumeroTurno_Inicial As Integer

    Public Property FK_Aluno As Integer
        Get
            Return _FK_Aluno
        End Get
        Set(value As Integer)
            _FK_Aluno = value
        End Set
    End Property
    ''' <summary>
    ''' PK_LinhaMatricula identifies the enrolment line, while FK_Matricula refers to the enrolment
    ''' it belongs to. Both are Integer and sit next to each other, so keep the two distinct.
    ''' </summary>
    Public Property PK_LinhaMatricula As Integer
        Get
            Return _PK_LinhaMatricula
        End Get
        Set(value As Integer)
            _PK_LinhaMatricula = value
        End Set
    End Property
    Public Property FK_Matricula As Integer
        Get
            Return _FK_Matricula
        End Get
        Set(value As Integer)
            _FK_Matricula = value
        End Set
    End Property
    Public Property Numero_Ordem As Integer
        Get
            Return _Numero_Ordem
        End Get
        Set(value As Integer)
            _Numero_Ordem = value
        End Set
    End Property
    Public Property Numero_Processo As Integer
        Get
            Return _Numero_Processo
        End Get
        Set(value As Integer)
            _Numero_Processo = value
        End Set
    End Property
    Public Property Nome_Aluno As String
        Get
            Return _Nome_Aluno
        End Get
        Set(value As String)
            _Nome_Aluno = value
        End Set
    End Property
    Public Property Numero_Turno As Integer
        Get
            Return _Numero_Turno
        End Get
        Set(value As Integer)
            _Numero_Turno = value
        End Set
    End Property
    Public Property NumeroTurno_Inicial As Integer
        Get
            Return _NumeroTurno_Inicial
        End Get
        Set(value As Integer)
            _NumeroTurno_Inicial = value
        End Set
    End Property

    ''' <summary>
    ''' The enrolment-line key is the second argument and the enrolment key is the third. Since all
    ''' arguments except the name are Integer, a misplaced argument compiles and is not detected at
    ''' run time.
    ''' </summary>
    Public Sub New(FKAluno As Integer, PKLinhaMatricula As Integer, FKMatricula As Integer, NumeroOrdem As Integer, NumeroProcesso As Integer, NomeAluno As String, NumeroTurno As Integer, NumeroTurnoInicial As Integer)
        _FK_Aluno = FKAluno
        _PK_LinhaMatricula = PKLinhaMatricula
        _FK_Matricula = FKMatricula
        _Numero_Ordem = NumeroOrdem
        _Numero_Processo = NumeroProcesso
        _Nome_Aluno = NomeAluno
        _Numero_Turno = NumeroTurno
        _NumeroTurno_Inicial = NumeroTurnoInicial
    End Sub
End Class
End Namespace
