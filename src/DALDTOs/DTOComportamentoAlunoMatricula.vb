' Holds ten values that the constructor sets together, each kept in a private backing field behind
' a public read/write property with no checks. The values are keys to related rows, a text
' description with an integer grade, the record's date and time, and the display names of the
' linked professor and subject. The date is a Date, but the time is a String, so the two are
' stored and read separately.
Namespace DALDTOs
Public Class DTOComportamentoAlunoMatricula

#Region "Construtor"


    ''' <summary>
    ''' NomeProfessor is stored in NomeReduzido, and NomeDisciplina is stored in Nome_Disciplina.
    ''' The other arguments map to fields with similar names. Several Integer keys sit next to each
    ''' other, so a swapped argument still compiles and goes unnoticed.
    ''' </summary>
    Public Sub New(PKMatriculaComportamentoAluno As Integer, FKMatricula As Integer, DescricaoComportamento As String, GrauComportamento As Integer, DataRegisto As Date, HoraRegisto As String, FKProfessor As Integer, NomeProfessor As String, FKDisciplina As Integer, NomeDisciplina As String)

        _Pk_MatriculaComportamentoAluno = PKMatriculaComportamentoAluno
        _Fk_Matricula = FKMatricula
        _Comportamento = DescricaoComportamento
        _Grau = GrauComportamento
        _Data = DataRegisto
        _Hora = HoraRegisto
        _Fk_Professor = FKProfessor
        _NomeReduzido = NomeProfessor
        _FK_Disciplina = FKDisciplina
        _Nome_Disciplina = NomeDisciplina
    End Sub

#End Region

#Region "Propriedades"
    Private _Pk_MatriculaComportamentoAluno As Integer
    Public Property Pk_MatriculaComportamentoAluno() As Integer
        Get
            Return _Pk_MatriculaComportamentoAluno
        End Get
        Set(ByVal value As Integer)
            _Pk_MatriculaComportamentoAluno = value
        End Set
    End Property

    Private _Fk_Matricula As Integer
    Public Property Fk_Matricula() As Integer
        Get
            Return _Fk_Matricula
        End Get
        Set(ByVal value As Integer)
            _Fk_Matricula = value
        End Set
    End Property

    Private _Comportamento As String
    Public Property Comportamento() As String
        Get
            Return _Comportamento
        End Get
        Set(ByVal value As String)
            _Comportamento = value
        End Set
    End Property

    ''' <summary>
    ''' Grau accepts any Integer, because nothing limits its range.
    ''' </summary>
    Private _Grau As Integer
    Public Property Grau() As Integer
        Get
            Return _Grau
        End Get
        Set(ByVal value As Integer)
            _Grau = value
        End Set
    End Property

    ''' <summary>
    ''' Data is a real Date, unlike Hora below. Code that needs a single moment must combine the two
    ''' itself.
    ''' </summary>
    Private _Data As Date
    Public Property Data() As Date
        Get
            Return _Data
        End Get
        Set(ByVal value As Date)
            _Data = value
        End Set
    End Property

    ''' <summary>
    ''' Hora is free text. Its format is not checked or parsed here.
    ''' </summary>
    Private _Hora As String
    Public Property Hora() As String
        Get
            Return _Hora
        End Get
        Set(ByVal value As String)
            _Hora = value
        End Set
    End Property

    Private _Fk_Professor As Integer
    Public Property Fk_Professor() As Integer
        Get
            Return _Fk_Professor
        End Get
        Set(ByVal value As Integer)
            _Fk_Professor = value
        End Set
    End Property

    ''' <summary>
    ''' This property holds the professor name passed to the constructor as NomeProfessor.
    ''' </summary>
    Private _NomeReduzido As String
    Public Property NomeReduzido() As String
        Get
            Return _NomeReduzido
        End Get
        Set(ByVal value As String)
            _NomeReduzido = value
        End Set
    End Property

    Private _FK_Disciplina As Integer
    Public Property FK_Disciplina() As Integer
        Get
            Return _FK_Disciplina
        End Get
        Set(ByVal value As Integer)
            _FK_Disciplina = value
        End Set
    End Property

    Private _Nome_Disciplina As String
    Public Property Nome_Disciplina() As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(ByVal value As String)
            _Nome_Disciplina = value
        End Set
    End Property

#End Region

End Class
End Namespace
