' Holds one student's PAP enrolment: the process and class order number, the student key and name,
' the project title, the orientador's key with full and shortened names, and the PAP grade with
' its date. Each property reads or writes a private field. The constructor assigns all eleven
' values positionally, without validation.
Namespace DALDTOs
Public Class DTOAlunosPAP
    Private _PK_MatriculaAlunoPAP As Integer
    Private _Processo As Integer
    Private _NumOrdemTurma As Integer
    Private _FK_Aluno As Integer
    Private _Nome As String
    Private _Projecto As String
    Private _FK_Orientador As Integer
    Private _Orientador As String
    ''' <summary>
    ''' The shortened name is supplied separately by the caller and is not derived from _Orientador.
    ''' </summary>
    Private _OrientadorReduzido As String
    ''' <summary>
    ''' The grade is a Double with no range check. An unset grade reads as 0, which cannot be told
    ''' apart from a real 0 through this type alone.
    ''' </summary>
    Private _Nota_PAP As Double
    ''' <summary>
    ''' The grade date is kept as text, so it stays in whatever format the caller produced. Empty or
    ''' malformed values are not rejected.
    ''' </summary>
    Private _Data_Nota As String

    Public Property PK_MatriculaAlunoPAP As Integer
        Get
            Return _PK_MatriculaAlunoPAP
        End Get
        Set(value As Integer)
            _PK_MatriculaAlunoPAP = value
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
    Public Property Projecto As String
        Get
            Return _Projecto
        End Get
        Set(value As String)
            _Projecto = value
        End Set
    End Property
    Public Property FK_Orientador As Integer
        Get
            Return _FK_Orientador
        End Get
        Set(value As Integer)
            _FK_Orientador = value
        End Set
    End Property
    Public Property Orientador As String
        Get
            Return _Orientador
        End Get
        Set(value As String)
            _Orientador = value
        End Set
    End Property
    Public Property OrientadorReduzido As String
        Get
            Return _OrientadorReduzido
        End Get
        Set(value As String)
            _OrientadorReduzido = value
        End Set
    End Property
    Public Property Nota_PAP As Double
        Get
            Return _Nota_PAP
        End Get
        Set(value As Double)
            _Nota_PAP = value
        End Set
    End Property
    Public Property Data_Nota As String
        Get
            Return _Data_Nota
        End Get
        Set(value As String)
            _Data_Nota = value
        End Set
    End Property

    ''' <summary>
    ''' The argument order is enrolment key, process, order number, student key, student name,
    ''' project, orientador key, orientador name, shortened name, grade, date. Integer and String
    ''' arguments sit next to each other, so a shifted call can still compile.
    ''' </summary>
    Public Sub New(PKMAtriculaAlunoPAP As Integer, NumeroProcesso As Integer, OrdemNaTurma As Integer, FKALuno As Integer, NomeAluno As String, NomeProjecto As String, FKOrientador As Integer, NomeOrientador As String, NomeOrientadorReduzido As String, NotaPAP As Double, DataNota As String)
        _PK_MatriculaAlunoPAP = PKMAtriculaAlunoPAP
        _Processo = NumeroProcesso
        _NumOrdemTurma = OrdemNaTurma
        _FK_Aluno = FKALuno
        _Nome = NomeAluno
        _Projecto = NomeProjecto
        _FK_Orientador = FKOrientador
        _Orientador = NomeOrientador
        _OrientadorReduzido = NomeOrientadorReduzido
        _Nota_PAP = NotaPAP
        _Data_Nota = DataNota
    End Sub
End Class
End Namespace
