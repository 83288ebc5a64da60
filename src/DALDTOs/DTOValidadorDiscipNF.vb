' Holds one student-and-subject row spread over three school-year slots, suffixed 10, 11 and 12.
' For each year it keeps an enrolment-line key, a situation key and a situation text, and it also
' keeps the student key, the process number and the names. Each private field backs exactly one
' read-write property. The constructor fills all thirteen fields in one call, so a row can be
' built straight from query columns.
Namespace DALDTOs
''' <summary>
''' Struct usado por materias.vb para validar que um aluno não tem uma disciplina com nota final e no ano seguinte continua a ter aula da mesma
''' </summary>
''' <remarks></remarks>
Public Class DTOValidadorDiscipNF

    ''' <summary>
    ''' Dim in a class body declares private fields, so they are reached only through the properties
    ''' below or the constructor.
    ''' </summary>
    Dim _FK_Aluno As Integer
    ''' <summary>
    ''' The three enrolment-line keys share the year suffixes of the situation fields. The values
    ''' for one year are the ones with the same suffix across all three groups.
    ''' </summary>
    Dim _FK_LinhaMatricula10 As Integer
    Dim _FK_LinhaMatricula11 As Integer
    Dim _FK_LinhaMatricula12 As Integer
    Dim _Numero_Processo As Integer
    Dim _Nome_Aluno As String
    Dim _Nome_Disciplina As String
    ''' <summary>
    ''' Each integer situation key has a text counterpart further down. The two are set
    ''' independently, so nothing here keeps the key and its text in step.
    ''' </summary>
    Dim _FK_Situacao10 As Integer
    Dim _FK_Situacao11 As Integer
    Dim _FK_Situacao12 As Integer
    Dim _Situacao_10Ano As String
    Dim _Situacao_11Ano As String
    Dim _Situacao_12Ano As String

    Public Property FK_Aluno() As Integer
        Get
            Return _FK_Aluno
        End Get
        Set(ByVal value As Integer)
            _FK_Aluno = value
        End Set
    End Property

    Public Property FK_LinhaMatricula10() As Integer
        Get
            Return _FK_LinhaMatricula10
        End Get
        Set(ByVal value As Integer)
            _FK_LinhaMatricula10 = value
        End Set
    End Property

    ''' <summary>
    ''' The property is named FK_LinhMatricula11, unlike its field and its sibling properties.
    ''' Callers, and any binding by property name, must use this exact spelling.
    ''' </summary>
    Public Property FK_LinhMatricula11() As Integer
        Get
            Return _FK_LinhaMatricula11
        End Get
        Set(ByVal value As Integer)
            _FK_LinhaMatricula11 = value
        End Set
    End Property

    Public Property FK_LinhaMatricula12() As Integer
        Get
            Return _FK_LinhaMatricula12
        End Get
        Set(ByVal value As Integer)
            _FK_LinhaMatricula12 = value
        End Set
    End Property

    Public Property Numero_Processo() As Integer
        Get
            Return _Numero_Processo
        End Get
        Set(ByVal value As Integer)
            _Numero_Processo = value
        End Set
    End Property

    Public Property Nome_Aluno() As String
        Get
            Return _Nome_Aluno
        End Get
        Set(ByVal value As String)
            _Nome_Aluno = value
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

    Public Property FK_Situacao10() As Integer
        Get
            Return _FK_Situacao10
        End Get
        Set(ByVal value As Integer)
            _FK_Situacao10 = value
        End Set
    End Property

    Public Property FK_Situacao11() As Integer
        Get
            Return _FK_Situacao11
        End Get
        Set(ByVal value As Integer)
            _FK_Situacao11 = value
        End Set
    End Property

    Public Property FK_Situacao12() As Integer
        Get
            Return _FK_Situacao12
        End Get
        Set(ByVal value As Integer)
            _FK_Situacao12 = value
        End Set
    End Property

    Public Property Situacao_10Ano() As String
        Get
            Return _Situacao_10Ano
        End Get
        Set(ByVal value As String)
            _Situacao_10Ano = value
        End Set
    End Property

    Public Property Situacao_11Ano() As String
        Get
            Return _Situacao_11Ano
        End Get
        Set(ByVal value As String)
            _Situacao_11Ano = value
        End Set
    End Property

    Public Property Situacao_12Ano() As String
        Get
            Return _Situacao_12Ano
        End Get
        Set(ByVal value As String)
            _Situacao_12Ano = value
        End Set
    End Property


    ''' <summary>
    ''' The thirteen arguments are positional: student key, the three enrolment-line keys, process
    ''' number, the two names, the three situation keys, then the three situation texts. Swapping
    ''' two integers or two strings still compiles. Fields are written directly, so no property
    ''' setter runs during construction.
    ''' </summary>
    Public Sub New(ByVal FKAluno As Integer, ByVal FKLinhaMatricula10 As Integer, ByVal FKLinhaMatricula11 As Integer, ByVal FKLinhaMatricula12 As Integer, ByVal NumeroProcesso As Integer, _
                   ByVal NomeAluno As String, ByVal NomeDisciplina As String, ByVal FKSituacao10 As Integer, ByVal FKSituacao11 As Integer, ByVal FKSituacao12 As Integer, ByVal Situacao10Ano As String, ByVal Situacao11Ano As String, ByVal Situacao12Ano As String)

        _FK_Aluno = FKAluno
        _FK_LinhaMatricula10 = FKLinhaMatricula10
        _FK_LinhaMatricula11 = FKLinhaMatricula11
        _FK_LinhaMatricula12 = FKLinhaMatricula12
        _Numero_Processo = NumeroProcesso
        _Nome_Aluno = NomeAluno
        _Nome_Disciplina = NomeDisciplina
        _FK_Situacao10 = FKSituacao10
        _FK_Situacao11 = FKSituacao11
        _FK_Situacao12 = FKSituacao12
        _Situacao_10Ano = Situacao10Ano
        _Situacao_11Ano = Situacao11Ano
        _Situacao_12Ano = Situacao12Ano

    End Sub
End Class
End Namespace
