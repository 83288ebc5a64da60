' Holds one lesson summary row: its key, the class, subject and teacher names, the summary date as
' text, and general remarks. Each private field has a matching read-write property, and the
' constructor sets all six in declaration order.
Namespace DALDTOs
Public Class DTOValidadorSumarios

    Dim _PK_Sumario As Integer
    Dim _Nome_Turma As String
    Dim _Nome_Disciplina As String
    Dim _Nome_Docente As String
    ''' <summary>
    ''' The date is a string, so sorting or comparing summaries by it compares text unless the
    ''' caller parses it first.
    ''' </summary>
    Dim _Data_Sumario As String
    ''' <summary>
    ''' The constructor stores whatever it is given, so the remarks may be Nothing when the caller
    ''' passes Nothing.
    ''' </summary>
    Dim _Observacoes_Gerais As String

    Public Property PK_Sumario() As Integer
        Get
            Return _PK_Sumario
        End Get
        Set(ByVal value As Integer)
            _PK_Sumario = value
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

    Public Property Nome_Docente() As String
        Get
            Return _Nome_Docente
        End Get
        Set(ByVal value As String)
            _Nome_Docente = value
        End Set
    End Property

    Public Property Data_Sumario() As String
        Get
            Return _Data_Sumario
        End Get
        Set(ByVal value As String)
            _Data_Sumario = value
        End Set
    End Property

    Public Property Observacoes_Gerais() As String
        Get
            Return _Observacoes_Gerais
        End Get
        Set(ByVal value As String)
            _Observacoes_Gerais = value
        End Set
    End Property

    ''' <summary>
    ''' Five of the six parameters are strings, so passing two names in the wrong order is not
    ''' caught by the compiler.
    ''' </summary>
    Public Sub New(ByVal PKSumario As Integer, ByVal NomeTurma As String, ByVal NomeDisciplina As String, ByVal NomeDocente As String, ByVal DataSumario As String, ByVal ObservacoesGerais As String)
        _PK_Sumario = PKSumario
        _Nome_Turma = NomeTurma
        _Nome_Disciplina = NomeDisciplina
        _Nome_Docente = NomeDocente
        _Data_Sumario = DataSumario
        _Observacoes_Gerais = ObservacoesGerais
    End Sub

End Class
End Namespace
