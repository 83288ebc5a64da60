' Stores one row of ten values that the constructor takes all at once, each held in a private
' backing field and exposed through a public read/write property. The properties do no validation
' or conversion, so what a caller passes is what a reader gets back. The constructor's parameter
' names differ from the property names, so the mapping has to be followed field by field.
Namespace DALDTOs
Public Class DTOClassificacoesModulosProfessor

#Region "Contrutor"

    ''' <summary>
    ''' Each argument goes to a differently named field: OrdemNaTurma becomes NumOrdem, FKAluno
    ''' becomes FK_Aluno, Aluno becomes NomeAluno, SituacaoMatricula becomes Situacao, NotaModulo
    ''' becomes Nota, DataNotaModulo becomes DataNota, NumeroProcesso becomes Processo,
    ''' PKLinhaMatricula becomes IDLinhaMatricula, PKLinhaMatriculaModulo becomes
    ''' Pk_LinhaMatriculaModulo, and ProvaDeRecuperacao becomes ProvaRecuperacao. Swapping two
    ''' Integer arguments at a call site still compiles, so the order matters.
    ''' </summary>
    Public Sub New(OrdemNaTurma As Integer, FKAluno As Integer, Aluno As String, SituacaoMatricula As String, NotaModulo As Double, DataNotaModulo As String, NumeroProcesso As Integer, PKLinhaMatricula As Integer, PKLinhaMatriculaModulo As Integer, ProvaDeRecuperacao As Boolean)
        _NumOrdem = OrdemNaTurma
        _FK_Aluno = FKAluno
        _NomeAluno = Aluno
        _Situacao = SituacaoMatricula
        _Nota = NotaModulo
        _DataNota = DataNotaModulo
        _Processo = NumeroProcesso
        _IDLinhaMatricula = PKLinhaMatricula
        _Pk_LinhaMatriculaModulo = PKLinhaMatriculaModulo
        _ProvaRecuperacao = ProvaDeRecuperacao
    End Sub

#End Region


#Region "Propriedades"
    Private _NumOrdem As Integer
    Public Property NumOrdem() As Integer
        Get
            Return _NumOrdem
        End Get
        Set(ByVal value As Integer)
            _NumOrdem = value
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

    Private _NomeAluno As String
    Public Property NomeAluno() As String
        Get
            Return _NomeAluno
        End Get
        Set(ByVal value As String)
            _NomeAluno = value
        End Set
    End Property

    Private _Situacao As String
    Public Property Situacao() As String
        Get
            Return _Situacao
        End Get
        Set(ByVal value As String)
            _Situacao = value
        End Set
    End Property

    ''' <summary>
    ''' Nota is a Double with no range check, so any value, including a negative one, is stored
    ''' unchanged.
    ''' </summary>
    Private _Nota As Double
    Public Property Nota() As Double
        Get
            Return _Nota
        End Get
        Set(ByVal value As Double)
            _Nota = value
        End Set
    End Property

    ''' <summary>
    ''' The date is held as text and is never parsed, so its format is whatever the caller supplied.
    ''' </summary>
    Private _DataNota As String
    Public Property DataNota() As String
        Get
            Return _DataNota
        End Get
        Set(ByVal value As String)
            _DataNota = value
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

    ''' <summary>
    ''' IDLinhaMatricula and Pk_LinhaMatriculaModulo are two separate keys, each set from its own
    ''' constructor argument.
    ''' </summary>
    Private _IDLinhaMatricula As Integer
    Public Property IDLinhaMatricula() As Integer
        Get
            Return _IDLinhaMatricula
        End Get
        Set(ByVal value As Integer)
            _IDLinhaMatricula = value
        End Set
    End Property

    Private _Pk_LinhaMatriculaModulo As Integer
    Public Property Pk_LinhaMatriculaModulo() As Integer
        Get
            Return _Pk_LinhaMatriculaModulo
        End Get
        Set(ByVal value As Integer)
            _Pk_LinhaMatriculaModulo = value
        End Set
    End Property

    Private _ProvaRecuperacao As Boolean
    Public Property ProvaRecuperacao() As Boolean
        Get
            Return _ProvaRecuperacao
        End Get
        Set(ByVal value As Boolean)
            _ProvaRecuperacao = value
        End Set
    End Property

#End Region

End Class
End Namespace
