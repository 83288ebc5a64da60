Namespace DALDTOs
''' <summary>
''' DTO para fazer o transporte de informações relaciondas com a Ficha habilitações
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinasCurso

    ''' <summary>
    ''' Pk_Matriz Curricular
    ''' </summary>
    ''' <remarks></remarks>
    Private _IDMatrizCurricular As Integer

    Public Property IDMatrizCurricular As Integer
        Get
            Return _IDMatrizCurricular
        End Get
        Set(value As Integer)
            _IDMatrizCurricular = value
        End Set
    End Property

    ''' <summary>
    ''' Pk_Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Fk_Disciplina As Integer

    Public Property Fk_Disciplina As Integer
        Get
            Return _Fk_Disciplina
        End Get
        Set(value As Integer)
            _Fk_Disciplina = value
        End Set
    End Property

    ''' <summary>
    ''' Nome_Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _NomeExtenso As String

    Public Property NomeExtenso As String
        Get
            Return _NomeExtenso
        End Get
        Set(value As String)
            _NomeExtenso = value
        End Set
    End Property

    ''' <summary>
    ''' Horas_Fixas
    ''' </summary>
    ''' <remarks></remarks>
    Private _HorasFixas As Double

    ''' <summary>
    ''' The hour values are Double, so fractional hours are kept as given.
    ''' </summary>
    Public Property HorasFixas As Double
        Get
            Return _HorasFixas
        End Get
        Set(value As Double)
            _HorasFixas = value
        End Set
    End Property

    ''' <summary>
    ''' Ordem
    ''' </summary>
    ''' <remarks></remarks>
    Private _Ordem As Integer

    Public Property Ordem As Integer
        Get
            Return _Ordem
        End Get
        Set(value As Integer)
            _Ordem = value
        End Set
    End Property

    ''' <summary>
    ''' Horas ano 1
    ''' </summary>
    ''' <remarks></remarks>
    Private _Horas1Ano As Double

    Public Property Horas1Ano As Double
        Get
            Return _Horas1Ano
        End Get
        Set(value As Double)
            _Horas1Ano = value
        End Set
    End Property

    ''' <summary>
    ''' Horas ano 2
    ''' </summary>
    ''' <remarks></remarks>
    Private _Horas2Ano As Double

    Public Property Horas2Ano As Double
        Get
            Return _Horas2Ano
        End Get
        Set(value As Double)
            _Horas2Ano = value
        End Set
    End Property

    ''' <summary>
    ''' Horas ano 3
    ''' </summary>
    ''' <remarks></remarks>
    Private _Horas3Ano As Double

    Public Property Horas3Ano As Double
        Get
            Return _Horas3Ano
        End Get
        Set(value As Double)
            _Horas3Ano = value
        End Set
    End Property

    ''' <summary>
    ''' Total Horas
    ''' </summary>
    ''' <remarks></remarks>
    Private _HorasTotal As Double

    ''' <summary>
    ''' HorasTotal is stored as passed, not computed from the three yearly values. For example,
    ''' Horas1Ano 50, Horas2Ano 60 and Horas3Ano 0 passed with TotalHoras 100 keep 100. Nothing here
    ''' reconciles them.
    ''' </summary>
    Public Property HorasTotal As Double
        Get
            Return _HorasTotal
        End Get
        Set(value As Double)
            _HorasTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Empilhamento dos modulos
    ''' </summary>
    ''' <remarks></remarks>
    Private _Modulos As String

    ''' <summary>
    ''' Modulos holds the module listing as one string from the caller. It is not split or parsed
    ''' here.
    ''' </summary>
    Public Property Modulos As String
        Get
            Return _Modulos
        End Get
        Set(value As String)
            _Modulos = value
        End Set
    End Property

    ''' <summary>
    ''' ID_ComponenteFormacao
    ''' </summary>
    ''' <remarks></remarks>
    Private _ID_ComponenteFormacao As Integer

    ''' <summary>
    ''' ID_ComponenteFormacao and Componente_Formacao are set independently. Nothing keeps the text
    ''' matching the id.
    ''' </summary>
    Public Property ID_ComponenteFormacao As Integer
        Get
            Return _ID_ComponenteFormacao
        End Get
        Set(value As Integer)
            _ID_ComponenteFormacao = value
        End Set
    End Property

    ''' <summary>
    ''' Componente_Formacao
    ''' </summary>
    ''' <remarks></remarks>
    Private _Componente_Formacao As String

    Public Property Componente_Formacao As String
        Get
            Return _Componente_Formacao
        End Get
        Set(value As String)
            _Componente_Formacao = value
        End Set
    End Property

    ''' <summary>
    ''' Codigo interno disciplina.
    ''' </summary>
    ''' <returns></returns>
    Public Property _CodigoInternoDisciplina As String

    ''' <summary>
    ''' Inicializa a class DTODisciplinasCurso com os valores recebidos nos parametros
    ''' </summary>
    ''' <param name="PKMatrizCurricular"></param>
    ''' <param name="FKDisciplina"></param>
    ''' <param name="NomeDisciplina"></param>
    ''' <param name="HorasFixasDisciplina"></param>
    ''' <param name="OrdemDisciplina"></param>
    ''' <param name="HorasAno1"></param>
    ''' <param name="HorasAno2"></param>
    ''' <param name="HorasAno3"></param>
    ''' <param name="TotalHoras"></param>
    ''' <param name="AbreModulos"></param>
    ''' <param name="IDComponenteFormacao"></param>
    ''' <param name="ComponenteFormacao"></param>
    ''' <remarks></remarks> 
    Sub New(PKMatrizCurricular As Integer, FKDisciplina As Integer, NomeDisciplina As String,
            HorasFixasDisciplina As Double, OrdemDisciplina As Integer, HorasAno1 As Double,
            HorasAno2 As Double, HorasAno3 As Double, TotalHoras As Double, AbreModulos As String,
            IDComponenteFormacao As Integer, ComponenteFormacao As String, CodigoInternoDisciplina As String)

        ' Arguments are positional. HorasFixasDisciplina, HorasAno1, HorasAno2, HorasAno3 and
        ' TotalHoras are all Double, with only OrdemDisciplina between the first two, so a swapped
        ' hour value compiles and goes unnoticed.
        _IDMatrizCurricular = PKMatrizCurricular
        _Fk_Disciplina = FKDisciplina
        _NomeExtenso = NomeDisciplina
        _HorasFixas = HorasFixasDisciplina
        _Ordem = OrdemDisciplina
        _Horas1Ano = HorasAno1
        _Horas2Ano = HorasAno2
        _Horas3Ano = HorasAno3
        _HorasTotal = TotalHoras
        _Modulos = AbreModulos
        _ID_ComponenteFormacao = IDComponenteFormacao
        _Componente_Formacao = ComponenteFormacao
        ' _CodigoInternoDisciplina is a public auto-property whose name starts with an underscore.
        ' The other members here are private fields behind named properties.
        _CodigoInternoDisciplina = CodigoInternoDisciplina

    End Sub


End Class
End Namespace
