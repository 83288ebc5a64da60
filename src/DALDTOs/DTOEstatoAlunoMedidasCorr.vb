' Holds one corrective measure applied to a student: enrolment, class, date, curriculum matrix,
' discipline and its name, modality and assessment descriptions, and counts of recovered justified
' and unjustified absences. The constructor fills eleven private fields, and each property reads
' or replaces one of them with no checks.
Namespace DALDTOs
Public Class DTOEstatoAlunoMedidasCorr

    ''' <summary>
    ''' Argument order matters: several Integer keys sit side by side, and Strings for date, name
    ''' and descriptions are interleaved, so a swapped pair still compiles.
    ''' </summary>
    Public Sub New(PKEstatutoAlunoMedidasCorrectivas As Integer, FKMatricula As Integer, PKTurma As Integer, DataMedida As String, FKMatrizCurricular As Integer,
                   FKDisciplina As Integer, NomeDisciplina As String, DescricaoModalidade As String, DescricaoAvaliacao As String, RecuFaltasJustificadas As Integer,
                   RecupFaltasInjust As Integer)

        _PK_EstatutoAlunoMedidasCorrectivas = PKEstatutoAlunoMedidasCorrectivas
        _FK_Matricula = FKMatricula
        ' The argument named PKTurma is stored as FK_Turma; it is the same class key, exposed
        ' under the foreign-key name.
        _FK_Turma = PKTurma
        ' Data_Medida is kept as the caller's string with no parsing, so its format depends
        ' entirely on the caller.
        _Data_Medida = DataMedida
        _FK_MatrizCurricular = FKMatrizCurricular
        _FK_Disciplina = FKDisciplina
        _Nome_Disciplina = NomeDisciplina
        _Descricao_Modalidade = DescricaoModalidade
        _Descricao_Avaliacao = DescricaoAvaliacao
        ' The two recovery counts are plain Integers with no lower bound, so a negative value from
        ' the caller is stored as is.
        _RecuFaltas_Justificadas = RecuFaltasJustificadas
        _RecupFaltas_Injust = RecupFaltasInjust

    End Sub

    Private _PK_EstatutoAlunoMedidasCorrectivas As Integer
    Public Property PK_EstatutoAlunoMedidasCorrectivas() As Integer
        Get
            Return _PK_EstatutoAlunoMedidasCorrectivas
        End Get
        Set(ByVal value As Integer)
            _PK_EstatutoAlunoMedidasCorrectivas = value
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

    Private _FK_Turma As Integer
    Public Property FK_Turma() As Integer
        Get
            Return _FK_Turma
        End Get
        Set(ByVal value As Integer)
            _FK_Turma = value
        End Set
    End Property

    Private _Data_Medida As String
    Public Property Data_Medida() As String
        Get
            Return _Data_Medida
        End Get
        Set(ByVal value As String)
            _Data_Medida = value
        End Set
    End Property

    Private _FK_MatrizCurricular As Integer
    Public Property FK_MatrizCurricular() As Integer
        Get
            Return _FK_MatrizCurricular
        End Get
        Set(ByVal value As Integer)
            _FK_MatrizCurricular = value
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

    Private _Descricao_Modalidade As String
    Public Property Descricao_Modalidade() As String
        Get
            Return _Descricao_Modalidade
        End Get
        Set(ByVal value As String)
            _Descricao_Modalidade = value
        End Set
    End Property

    Private _Descricao_Avaliacao As String
    Public Property Descricao_Avaliacao() As String
        Get
            Return _Descricao_Avaliacao
        End Get
        Set(ByVal value As String)
            _Descricao_Avaliacao = value
        End Set
    End Property

    ''' <summary>
    ''' The property is RecupFaltas_Justificadas while its field is _RecuFaltas_Justificadas; code
    ''' binding by name must use the property spelling.
    ''' </summary>
    Private _RecuFaltas_Justificadas As Integer
    Public Property RecupFaltas_Justificadas() As Integer
        Get
            Return _RecuFaltas_Justificadas
        End Get
        Set(ByVal value As Integer)
            _RecuFaltas_Justificadas = value
        End Set
    End Property

    ''' <summary>
    ''' Justified and unjustified counts are stored separately; a total, if needed, must be computed
    ''' by the caller, for example 2 justified plus 3 unjustified giving 5.
    ''' </summary>
    Private _RecupFaltas_Injust As Integer
    Public Property RecupFaltas_Injust() As Integer
        Get
            Return _RecupFaltas_Injust
        End Get
        Set(ByVal value As Integer)
            _RecupFaltas_Injust = value
        End Set
    End Property

End Class
End Namespace
