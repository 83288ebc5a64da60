' Carries one discipline row for the qualifications record: identity and names, hours and tempos,
' shift, order, the module abbreviation, curricular-offer and enrolment-line keys, the final
' classification, initial shifts, the training-component key and classification observations. A
' single 14-parameter constructor fills every value. Most properties wrap private fields declared
' after them, which Visual Basic allows. Two members with underscore names are public
' auto-properties, not fields.
Namespace DALDTOs
''' <summary>
''' DTO para fazer o transporte de informações relaciondas com a Ficha habilitações
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinasHabilitacoes
    ''' <summary>
    ''' Despite its underscore prefix, this is a public auto-property. It is set from
    ''' FKComponenteFormacao in the constructor and can be changed later through its public setter.
    ''' </summary>
    Public Property _FKComponenteFormacao As Integer
    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Pk_Disciplina As Integer

    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _NomeExtenso As String

    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Horas As Double

    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Tempos As Double

    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Turno As String

    ''' <summary>
    ''' Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Ordem As Integer

    ''' <summary>
    ''' _ModulosNrLetras is never assigned in this class and no property exposes it. The module text
    ''' used here lives in _Modulos instead.
    ''' </summary>
    Private _ModulosNrLetras As String
    Public Property Pk_Disciplina As Integer
        Get
            Return _Pk_Disciplina
        End Get
        Set(value As Integer)
            _Pk_Disciplina = value
        End Set
    End Property

    Public Property NomeExtenso As String
        Get
            Return _NomeExtenso
        End Get
        Set(value As String)
            _NomeExtenso = value
        End Set
    End Property

    Public Property Horas As Double
        Get
            Return _Horas
        End Get
        Set(value As Double)
            _Horas = value
        End Set
    End Property

    ''' <summary>
    ''' Tempos is a Double kept separately from Horas. This class does no conversion between them,
    ''' so the two are only consistent if the caller supplied consistent values.
    ''' </summary>
    Public Property Tempos As Double
        Get
            Return _Tempos
        End Get
        Set(value As Double)
            _Tempos = value
        End Set
    End Property

    ''' <summary>
    ''' Turno is text, while TurnosIniciais further down is an Integer. The two are separate values
    ''' and are not derived from each other.
    ''' </summary>
    Public Property Turno As String
        Get
            Return _Turno
        End Get
        Set(value As String)
            _Turno = value
        End Set
    End Property

    Public Property Ordem As Integer
        Get
            Return _Ordem
        End Get
        Set(value As Integer)
            _Ordem = value
        End Set
    End Property


    ''' <summary>
    ''' This property reads and writes _Modulos, which is declared a few lines below. That field is
    ''' filled from the AbreModulos constructor argument.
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
    ''' Another auto-property with an underscore name. It stores the classification observations for
    ''' the discipline as given, including Nothing.
    ''' </summary>
    Public Property _ObservacoesClassifDisciplina As String
    Private _Modulos As String  '//Para Abreviar os Módulos da disciplina
    Public Property Pk_OfertaCurricular As Integer
        Get
            Return _Pk_OfertaCurricular
        End Get
        Set(value As Integer)
            _Pk_OfertaCurricular = value
        End Set
    End Property

    Public Property PK_LinhaMatricula As Integer
        Get
            Return _PK_LinhaMatricula
        End Get
        Set(value As Integer)
            _PK_LinhaMatricula = value
        End Set
    End Property

    ''' <summary>
    ''' The final classification is stored as a Double with no rounding or range check here. Any
    ''' display rounding is up to the consumer.
    ''' </summary>
    Public Property ClassificacaoFinal As Double
        Get
            Return _ClassificacaoFinal
        End Get
        Set(value As Double)
            _ClassificacaoFinal = value
        End Set
    End Property

    Public Property TurnosIniciais As Integer
        Get
            Return _TurnosIniciais
        End Get
        Set(value As Integer)
            _TurnosIniciais = value
        End Set
    End Property

    Public Property NomeAbreviado As String
        Get
            Return _NomeAbreviado
        End Get
        Set(value As String)
            _NomeAbreviado = value
        End Set
    End Property

    ''' <summary>
    ''' These backing fields are declared after the properties that use them, which works because
    ''' field order does not matter within a class.
    ''' </summary>
    Private _Pk_OfertaCurricular As Integer
    Private _PK_LinhaMatricula As Integer
    Private _ClassificacaoFinal As Double

    Private _TurnosIniciais As Integer
    Private _NomeAbreviado As String

    ''' <summary>
    ''' Construtor:Transforma os parametros recebidos em propriedades do Objeto DTODisciplina
    ''' </summary>
    ''' <param name="PKDisciplina"></param>
    ''' <param name="NomeDisciplina"></param>
    ''' <param name="HorasDisciplina"></param>
    ''' <param name="TemposDisciplina"></param>
    ''' <param name="TurnoDisciplina"></param>
    ''' <param name="OrdemDisciplina"></param>
    ''' <param name="AbreModulos"></param>
    ''' <remarks></remarks>
    Sub New(PKDisciplina As Integer, NomeDisciplina As String, HorasDisciplina As Double,
            TemposDisciplina As Double, TurnoDisciplina As String, OrdemDisciplina As Integer, AbreModulos As String,
            PKOfertaCurricular As Integer, PKLinhaMatricula As Integer, ClassificacaoDisciplina As Double,
            TurnosDisciplinaIniciais As Integer, AbreviaturaDisciplina As String, FKComponenteFormacao As Integer, ObservacoesClassifDisciplina As String)

        ' Arguments are positional, and HorasDisciplina and TemposDisciplina are both Double and
        ' sit next to each other. Swapping them compiles silently and exchanges the hours and
        ' tempos.
        _Pk_Disciplina = PKDisciplina
        _NomeExtenso = NomeDisciplina
        _Horas = HorasDisciplina
        _Tempos = TemposDisciplina
        _Turno = TurnoDisciplina
        _Ordem = OrdemDisciplina
        _Modulos = AbreModulos
        _Pk_OfertaCurricular = PKOfertaCurricular
        _PK_LinhaMatricula = PKLinhaMatricula
        _ClassificacaoFinal = ClassificacaoDisciplina
        _TurnosIniciais = TurnosDisciplinaIniciais
        _NomeAbreviado = AbreviaturaDisciplina
        ' The two auto-properties are assigned through their property names, like the fields
        ' above, so every one of the 14 arguments ends up stored.
        _FKComponenteFormacao = FKComponenteFormacao
        _ObservacoesClassifDisciplina = ObservacoesClassifDisciplina

    End Sub

End Class
End Namespace
