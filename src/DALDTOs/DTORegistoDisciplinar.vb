' Holds one disciplinary record as a flat data carrier. The constructor copies fourteen arguments
' into storage, and each property is a plain get/set with no validation. The keys FK_Escola,
' FK_Aluno, FK_Turma, FK_Matricula, FK_MotivoDisciplinar and FK_PenaDisciplinar sit beside the
' description texts DescricaoMotivo and DescricaoPena. A caller that changes a key must also
' update the matching text, because nothing keeps them consistent. DataOcorrencia is a Date while
' DataPena is a String, and nothing converts between them.
Namespace DALDTOs
Public Class DTORegistoDisciplinar
    ''' <summary>
    ''' The parameters are seven Integer, six String and one Date, all positional. Swapping two of
    ''' the same type, such as Obs and obsMedida, compiles and stores each value in the other's
    ''' property.
    ''' </summary>
    Public Sub New(PKRegistoDisciplinar As Integer, FKEscola As Integer, FKAluno As Integer, FKTurma As Integer, FKMatricula As Integer, Ocorrencia As Date, FKMotivoDisciplinar As Integer, Motivo As String, ProcessoDisciplinar As String, FKPenaDisciplinar As Integer, Pena As String, DataPenaDisciplinar As String, Obs As String, obsMedida As String)
        _PK_RegistoDisciplinar = PKRegistoDisciplinar
        _FK_Escola = FKEscola
        _FK_Aluno = FKAluno
        _FK_Turma = FKTurma
        _FK_Matricula = FKMatricula
        _DataOcorrencia = Ocorrencia
        _FK_MotivoDisciplinar = FKMotivoDisciplinar
        _DescricaoMotivo = Motivo
        _NumProcessoDisciplinar = ProcessoDisciplinar
        _FK_PenaDisciplinar = FKPenaDisciplinar
        _DescricaoPena = Pena
        _DataPena = DataPenaDisciplinar
        _Observacoes = Obs
        ' ObservacoesMedida is an auto-implemented property, so it is set through its property
        ' rather than through a hand-written private field like the other thirteen values.
        Me.ObservacoesMedida = obsMedida
    End Sub

    Private _PK_RegistoDisciplinar As Integer
    Public Property PK_RegistoDisciplinar() As Integer
        Get
            Return _PK_RegistoDisciplinar
        End Get
        Set(ByVal value As Integer)
            _PK_RegistoDisciplinar = value
        End Set
    End Property

    Private _FK_Escola As Integer
    Public Property FK_Escola() As Integer
        Get
            Return _FK_Escola
        End Get
        Set(ByVal value As Integer)
            _FK_Escola = value
        End Set
    End Property

    Private _FK_Aluno As Integer
    Public Property FK_Aluno() As Integer
        Get
            Return _FK_Aluno
        End Get
        Set(ByVal value As Integer)
            _FK_Aluno = value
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

    Private _FK_Matricula As Integer
    Public Property FK_Matricula() As Integer
        Get
            Return _FK_Matricula
        End Get
        Set(ByVal value As Integer)
            _FK_Matricula = value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so DataOcorrencia always holds some date. The constructor stores
    ''' Ocorrencia without any range check.
    ''' </summary>
    Private _DataOcorrencia As Date
    Public Property DataOcorrencia() As Date
        Get
            Return _DataOcorrencia
        End Get
        Set(ByVal value As Date)
            _DataOcorrencia = value
        End Set
    End Property

    Private _FK_MotivoDisciplinar As Integer
    Public Property FK_MotivoDisciplinar() As Integer
        Get
            Return _FK_MotivoDisciplinar
        End Get
        Set(ByVal value As Integer)
            _FK_MotivoDisciplinar = value
        End Set
    End Property

    Private _DescricaoMotivo As String
    Public Property DescricaoMotivo() As String
        Get
            Return _DescricaoMotivo
        End Get
        Set(ByVal value As String)
            _DescricaoMotivo = value
        End Set
    End Property

    ''' <summary>
    ''' Held as text, so a value with leading zeros keeps its exact form.
    ''' </summary>
    Private _NumProcessoDisciplinar As String
    Public Property NumProcessoDisciplinar() As String
        Get
            Return _NumProcessoDisciplinar
        End Get
        Set(ByVal value As String)
            _NumProcessoDisciplinar = value
        End Set
    End Property

    Private _FK_PenaDisciplinar As Integer
    Public Property FK_PenaDisciplinar() As Integer
        Get
            Return _FK_PenaDisciplinar
        End Get
        Set(ByVal value As Integer)
            _FK_PenaDisciplinar = value
        End Set
    End Property

    Private _DescricaoPena As String
    Public Property DescricaoPena() As String
        Get
            Return _DescricaoPena
        End Get
        Set(ByVal value As String)
            _DescricaoPena = value
        End Set
    End Property

    ''' <summary>
    ''' DataPena stores whatever text the caller passes, with no parsing or culture handling.
    ''' Ordering by it compares characters, not dates: "10/02" sorts before "9/02" because '1'
    ''' precedes '9'.
    ''' </summary>
    Private _DataPena As String
    Public Property DataPena() As String
        Get
            Return _DataPena
        End Get
        Set(ByVal value As String)
            _DataPena = value
        End Set
    End Property

    Private _Observacoes As String
    Public Property Observacoes() As String
        Get
            Return _Observacoes
        End Get
        Set(ByVal value As String)
            _Observacoes = value
        End Set
    End Property


    Public Property ObservacoesMedida As String

End Class
End Namespace
