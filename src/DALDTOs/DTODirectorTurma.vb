Namespace DALDTOs
''' <summary>
''' DTO para nome do Director de turma, dia e hora de atendimento
''' </summary>
''' <remarks></remarks>
Public Class DTODirectorTurma

    ''' <summary>
    ''' PK do director de turma
    ''' </summary>
    ''' <remarks></remarks>
    Private _PK_Professor As Integer

    Public Property PK_Professor As Integer
        Get
            Return _PK_Professor
        End Get
        Set(value As Integer)
            _PK_Professor = value
        End Set
    End Property

    ''' <summary>
    ''' Nome do director de turma
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome As String

    Public Property Nome As String
        Get
            Return _Nome
        End Get
        Set(value As String)
            _Nome = value
        End Set
    End Property

    ''' <summary>
    ''' Numero referente ao Dia da Semana
    ''' </summary>
    ''' <remarks></remarks>
    Private _DiaAtendimentoNumero As Integer

    Public Property DiaAtendimentoNumero As Integer
        Get
            Return _DiaAtendimentoNumero
        End Get
        Set(value As Integer)
            _DiaAtendimentoNumero = value
        End Set
    End Property

    ''' <summary>
    ''' Texto do Dia da semana
    ''' </summary>
    ''' <remarks></remarks>
    Private _DiaAtendimentoTexto As String

    Public Property DiaAtendimentoTexto As String
        Get
            Return _DiaAtendimentoTexto
        End Get
        Set(value As String)
            _DiaAtendimentoTexto = value
        End Set
    End Property
    ''' <summary>
    ''' PK do Tempo Lectivo da Aula de Atendimento
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_TempoLectivo As Integer

    Public Property FK_TempoLectivo As Integer
        Get
            Return _FK_TempoLectivo
        End Get
        Set(value As Integer)
            _FK_TempoLectivo = value
        End Set
    End Property

    ''' <summary>
    ''' Horario da Aula de Atendimento
    ''' </summary>
    ''' <remarks></remarks>
    Private _HoraAtendimento As String
    Public Property HoraAtendimento As String
        Get
            Return _HoraAtendimento
        End Get
        Set(value As String)
            _HoraAtendimento = value
        End Set
    End Property
    ''' <summary>
    ''' NomeReduzido is not a constructor argument. It stays Nothing until assigned, so
    ''' GetNomeReduzidoOuNormal returns Nome until then.
    ''' </summary>
    Public Property NomeReduzido As String
    Public Sub New(PKProfessor As Integer, NomeDT As String, DiaSemanaInteiro As Integer, DiaSemanaTexto As String, FKTempoLectivo As Integer, HoraTexto As String)
        _PK_Professor = PKProfessor
        _Nome = NomeDT
        ' The day number and its text are stored separately and never checked against each other.
        ' The same holds for FK_TempoLectivo and HoraAtendimento.
        _DiaAtendimentoNumero = DiaSemanaInteiro
        _DiaAtendimentoTexto = DiaSemanaTexto
        _FK_TempoLectivo = FKTempoLectivo
        _HoraAtendimento = HoraTexto
    End Sub

    ''' <summary>
    ''' Devolve o nome reduzido; se este for nulo ou vazio, devolve o nome.
    ''' </summary>
    ''' <returns></returns>
    Public Function GetNomeReduzidoOuNormal() As String
        ' Both Nothing and an empty string fall back to Nome, but a string of spaces is returned
        ' as it is. For example, "" gives Nome, while " " gives " ". If Nome is also Nothing, the
        ' result is Nothing.
        Return If(String.IsNullOrEmpty(NomeReduzido), Nome, NomeReduzido)
    End Function

End Class
End Namespace
