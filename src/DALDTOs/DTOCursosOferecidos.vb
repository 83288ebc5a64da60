Namespace DALDTOs
''' <summary>
''' DTO para guardar alguns dados referente a oferta curricular - 
''' </summary>
''' <remarks></remarks>
Public Class DTOCursosOferecidos

    ''' <summary>
    ''' Nome do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome As String

    ''' <summary>
    ''' Nome da duração do 1º ano do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private _Ano1Texto As String
    ''' <summary>
    ''' Nome da duração do 2º ano do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private _Ano2Texto As String
    ''' <summary>
    ''' Nome da duração do 3º ano do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private _Ano3Texto As String

    ''' <summary>
    ''' Pk do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_Curso As Integer

    ''' <summary>
    ''' Pk da turma referente ao 1ºano
    ''' </summary>
    ''' <remarks></remarks>
    Private _PK_Turma1 As Integer
    ''' <summary>
    ''' Nome da turma primeiro ano
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome_Turma1 As String

    ''' <summary>
    ''' Pk da turma referente ao 2ºano
    ''' </summary>
    ''' <remarks></remarks>
    Private _PK_Turma2 As Integer
    ''' <summary>
    ''' Nome da turma segundo ano
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome_Turma2 As String

    ''' <summary>
    ''' Pk da turma referente ao 3ºano
    ''' </summary>
    ''' <remarks></remarks>
    Private _PK_Turma3 As Integer
    ''' <summary>
    ''' Nome da turma terceiro ano
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome_Turma3 As String
    ''' <summary>
    ''' Numerovero de oferta para identificar os ficheiros do SIGO(para o MISI)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NumeroOfertaCurso As Integer

    Public Property Nome As String
        Get
            Return _Nome
        End Get
        Set(value As String)
            _Nome = value
        End Set
    End Property

    ''' <summary>
    ''' Ano1Texto to Ano3Texto are free text as received. They are not derived from the class keys
    ''' or names.
    ''' </summary>
    Public Property Ano1Texto As String
        Get
            Return _Ano1Texto
        End Get
        Set(value As String)
            _Ano1Texto = value
        End Set
    End Property

    Public Property Ano2Texto As String
        Get
            Return _Ano2Texto
        End Get
        Set(value As String)
            _Ano2Texto = value
        End Set
    End Property

    Public Property Ano3Texto As String
        Get
            Return _Ano3Texto
        End Get
        Set(value As String)
            _Ano3Texto = value
        End Set
    End Property

    Public Property FK_Curso As Integer
        Get
            Return _FK_Curso
        End Get
        Set(value As Integer)
            _FK_Curso = value
        End Set
    End Property

    ''' <summary>
    ''' Each year is held as a separate key and name pair. Nothing ties PK_Turma1 to Nome_Turma1, so
    ''' changing one leaves the other as it was.
    ''' </summary>
    Public Property PK_Turma1 As Integer
        Get
            Return _PK_Turma1
        End Get
        Set(value As Integer)
            _PK_Turma1 = value
        End Set
    End Property

    Public Property Nome_Turma1 As String
        Get
            Return _Nome_Turma1
        End Get
        Set(value As String)
            _Nome_Turma1 = value
        End Set
    End Property

    Public Property PK_Turma2 As Integer
        Get
            Return _PK_Turma2
        End Get
        Set(value As Integer)
            _PK_Turma2 = value
        End Set
    End Property

    Public Property Nome_Turma2 As String
        Get
            Return _Nome_Turma2
        End Get
        Set(value As String)
            _Nome_Turma2 = value
        End Set
    End Property

    Public Property PK_Turma3 As Integer
        Get
            Return _PK_Turma3
        End Get
        Set(value As Integer)
            _PK_Turma3 = value
        End Set
    End Property

    Public Property Nome_Turma3 As String
        Get
            Return _Nome_Turma3
        End Get
        Set(value As String)
            _Nome_Turma3 = value
        End Set
    End Property

    ''' <summary>
    ''' Inicializa a class, recebendo os parametros necessários
    ''' </summary>
    ''' <param name="NomeCurso"></param>
    ''' <param name="Ano1Curso"></param>
    ''' <param name="Ano2Curso"></param>
    ''' <param name="Ano3Curso"></param>
    ''' <remarks></remarks>
    Sub New(NomeCurso As String, Ano1Curso As String, Ano2Curso As String,
            Ano3Curso As String, FKCurso As Integer, PKTurma1Ano As Integer,
            NomeTurma1 As String, PKTurma2Ano As Integer, NomeTurma2 As String,
            PKTurma3Ano As Integer, NomeTurma3 As String)


        ' Arguments are taken by position: the course name, the three year texts, the course key,
        ' then a key and name pair for each year. Neighbouring arguments share a type, so swapping
        ' two of them compiles and silently stores the wrong value.
        _Nome = NomeCurso
        _Ano1Texto = Ano1Curso
        _Ano2Texto = Ano2Curso
        _Ano3Texto = Ano3Curso
        ' Nothing is checked or trimmed here. A Nothing or empty name and a zero key are stored
        ' exactly as passed.
        _FK_Curso = FKCurso
        _PK_Turma1 = PKTurma1Ano
        _Nome_Turma1 = NomeTurma1
        _PK_Turma2 = PKTurma2Ano
        _Nome_Turma2 = NomeTurma2
        _PK_Turma3 = PKTurma3Ano
        ' NumeroOfertaCurso is not a constructor argument. It stays 0 until a caller assigns it
        ' after construction.
        _Nome_Turma3 = NomeTurma3

    End Sub

End Class
End Namespace
