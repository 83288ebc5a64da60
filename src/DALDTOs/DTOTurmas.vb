' Holds one class record: its year and names, the keys of its class and course directors, the
' DiaSemanaAtendeDT and TempoLectivoAtendeDT pair, the school year and the school-group, course
' and class-year keys. All values arrive through one twelve-argument constructor and are stored
' without checks, so the record reflects exactly what the caller supplied.
Namespace DALDTOs
Public Class DTOTurmas
    Private _PK_Turma As Integer
    Property PK_Turma() As Integer
        Get
            Return _PK_Turma
        End Get
        Set(ByVal value As Integer)
            _PK_Turma = value
        End Set
    End Property

    ''' <summary>
    ''' Ano_Turma is a String while Ano_Lectivo is an Integer, so the class year can carry
    ''' non-numeric text.
    ''' </summary>
    Private _Ano_Turma As String
    Property Ano_Turma() As String
        Get
            Return _Ano_Turma
        End Get
        Set(ByVal value As String)
            _Ano_Turma = value
        End Set
    End Property

    Private _Nome_Turma As String
    Property Nome_Turma() As String
        Get
            Return _Nome_Turma
        End Get
        Set(ByVal value As String)
            _Nome_Turma = value
        End Set
    End Property

    Private _Nome_Curso As String
    Property Nome_Curso() As String
        Get
            Return _Nome_Curso
        End Get
        Set(ByVal value As String)
            _Nome_Curso = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Integer) lets an absent key be carried as Nothing rather than 0; reading .Value
    ''' when HasValue is False throws InvalidOperationException, so check HasValue or use
    ''' GetValueOrDefault.
    ''' </summary>
    Private _FK_ProfessorDirectorTurma As Nullable(Of Integer)
    Property FK_ProfessorDirectorTurma() As Nullable(Of Integer)
        Get
            Return _FK_ProfessorDirectorTurma
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _FK_ProfessorDirectorTurma = value
        End Set
    End Property

    Private _FK_ProfessorDirectorCurso As Nullable(Of Integer)
    Property FK_ProfessorDirectorCurso() As Nullable(Of Integer)
        Get
            Return _FK_ProfessorDirectorCurso
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _FK_ProfessorDirectorCurso = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the director keys this is a plain Integer, so an absent day cannot be told apart from
    ''' whatever number the caller passes, such as 0.
    ''' </summary>
    Private _DiaSemanaAtendeDT As Integer
    Property DiaSemanaAtendeDT() As Integer
        Get
            Return _DiaSemanaAtendeDT
        End Get
        Set(ByVal value As Integer)
            _DiaSemanaAtendeDT = value
        End Set
    End Property

    Private _TempoLectivoAtendeDT As Integer
    Property TempoLectivoAtendeDT() As Integer
        Get
            Return _TempoLectivoAtendeDT
        End Get
        Set(ByVal value As Integer)
            _TempoLectivoAtendeDT = value
        End Set
    End Property

    Private _Ano_Lectivo As Integer
    Property Ano_Lectivo() As Integer
        Get
            Return _Ano_Lectivo
        End Get
        Set(ByVal value As Integer)
            _Ano_Lectivo = value
        End Set
    End Property

    Private _FK_EscolaAgrupamento As Integer
    Property FK_EscolaAgrupamento() As Integer
        Get
            Return _FK_EscolaAgrupamento
        End Get
        Set(ByVal value As Integer)
            _FK_EscolaAgrupamento = value
        End Set
    End Property

    ''' <summary>
    ''' These two are auto-properties whose names begin with an underscore and have no matching
    ''' private field; the constructor writes them through their setters.
    ''' </summary>
    Public Property _FKCurso As Integer
    Public Property _FKAnoTurma As Integer

    ''' <summary>
    ''' Argument order follows the property order, with the two nullable director keys fifth and
    ''' sixth; an Integer passed there widens implicitly to Nullable(Of Integer).
    ''' </summary>
    Public Sub New(PKTurma As Integer, AnoTurma As String, NomeTurma As String, NomeCurso As String,
                   FKProfessorDirectorTurma As Nullable(Of Integer), FKProfessorDirectorCurso As Nullable(Of Integer),
                   DiaAtendeDT As Integer, TempoAtendeDT As Integer, AnoLectivo As Integer, FKEscolaAgrupamento As Integer,
                   FKCurso As Integer, FKAnoTurma As Integer)
        _PK_Turma = PKTurma
	    _Ano_Turma = AnoTurma
	    _Nome_Turma = NomeTurma
	    _Nome_Curso = NomeCurso
	    _FK_ProfessorDirectorTurma = FKProfessorDirectorTurma
	    _FK_ProfessorDirectorCurso = FKProfessorDirectorCurso
	    _DiaSemanaAtendeDT = DiaAtendeDT
	    _TempoLectivoAtendeDT = TempoAtendeDT
        _Ano_Lectivo = AnoLectivo
	    _FK_EscolaAgrupamento = FKEscolaAgrupamento
        _FKCurso = FKCurso
        _FKAnoTurma = FKAnoTurma
    End Sub
End Class
End Namespace
