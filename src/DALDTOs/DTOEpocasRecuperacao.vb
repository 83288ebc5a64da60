' Describes one recovery period of a school for a school year, with an active flag, optional start
' and end dates and maximum discipline and module counts. The short constructor chains into the
' full one, so every object passes through the same assignments. The maxima are exposed as public
' auto-properties whose names start with an underscore, while the other values sit behind private
' fields with explicit properties.
Namespace DALDTOs
Public Class DTOEpocasRecuperacao
    ''' <summary>
    ''' Use this overload when dates and limits are unknown; it fills them with defaults through the
    ''' full constructor.
    ''' </summary>
    Public Sub New(PKEpocaRecuperacao As Integer, FKEscola As Integer, AnoLectInteiro As Integer,
                   AnoLectTexto As String, NomeEpoca As String, EpocaActiva As Boolean)
        ' Nothing passed for a Nullable(Of Date) gives a value with HasValue False, and both
        ' maxima become 0; for example DataInicio.HasValue is False and _MaximoDisciplinas is 0
        ' after this call.
        Me.New(PKEpocaRecuperacao, FKEscola, AnoLectInteiro, AnoLectTexto,
                   NomeEpoca, EpocaActiva, Nothing, Nothing, 0, 0)

    End Sub

    ''' <summary>
    ''' DataInicio and DataFim are independent; nothing checks that the start comes before the end
    ''' or that both are set together.
    ''' </summary>
    Public Sub New(PKEpocaRecuperacao As Integer, FKEscola As Integer, AnoLectInteiro As Integer,
                   AnoLectTexto As String, NomeEpoca As String, EpocaActiva As Boolean, DataInicio As Nullable(Of Date), DataFim As Nullable(Of Date),
                   MaximoDisciplinas As Integer, MaximoModulos As Integer)

        Me._PK_EpocaRecuperacao = PKEpocaRecuperacao
        Me._FK_Escola = FKEscola
        Me._AnoLect_Inteiro = AnoLectInteiro
        Me._AnoLect_Texto = AnoLectTexto
        Me._Nome_Epoca = NomeEpoca
        Me._Epoca_Activa = EpocaActiva
        Me._DataInicio = DataInicio
        Me._DataFim = DataFim
        ' These two assignments go through the public auto-properties, not private fields, so they
        ' behave the same as external writes.
        Me._MaximoDisciplinas = MaximoDisciplinas
        Me._MaximoModulos = MaximoModulos


    End Sub

    ''' <summary>
    ''' The property name itself begins with an underscore, so callers must write _MaximoDisciplinas
    ''' with the underscore; the compiler-generated backing field gets a second underscore.
    ''' </summary>
    Public Property _MaximoDisciplinas As Integer


    Public Property _MaximoModulos As Integer


    Private _PK_EpocaRecuperacao As Integer
    Public Property PK_EpocaRecuperacao() As Integer
        Get
            Return Me._PK_EpocaRecuperacao
        End Get
        Set(ByVal value As Integer)
            Me._PK_EpocaRecuperacao = value
        End Set
    End Property

    Private _FK_Escola As Integer
    Public Property FK_Escola() As Integer
        Get
            Return Me._FK_Escola
        End Get
        Set(ByVal value As Integer)
            Me._FK_Escola = value
        End Set
    End Property

    Private _AnoLect_Inteiro As Integer
    ''' <summary>
    ''' The property is Ano_LectInteiro while its field is _AnoLect_Inteiro; code that refers to
    ''' this value by name must use the property spelling.
    ''' </summary>
    Public Property Ano_LectInteiro() As Integer
        Get
            Return Me._AnoLect_Inteiro
        End Get
        Set(ByVal value As Integer)
            Me._AnoLect_Inteiro = value
        End Set
    End Property

    Private _AnoLect_Texto As String
    Public Property AnoLect_Texto() As String
        Get
            ' Omitting Me here makes no difference: the field name is not shadowed inside this
            ' accessor.
            Return _AnoLect_Texto
        End Get
        Set(ByVal value As String)
            _AnoLect_Texto = value
        End Set
    End Property

    Private _Nome_Epoca As String
    Public Property Nome_Epoca() As String
        Get
            Return Me._Nome_Epoca
        End Get
        Set(ByVal value As String)
            Me._Nome_Epoca = value
        End Set
    End Property

    Private _Epoca_Activa As Boolean
    Public Property Epoca_Activa() As Boolean
        Get
            Return Me._Epoca_Activa
        End Get
        Set(ByVal value As Boolean)
            Me._Epoca_Activa = value
        End Set
    End Property

    Private _DataInicio As Nullable(Of Date)
    Public Property DataInicio() As Nullable(Of Date)
        Get
            Return Me._DataInicio
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataInicio = value
        End Set
    End Property

    Private _DataFim As Nullable(Of Date)
    Public Property DataFim() As Nullable(Of Date)
        Get
            Return Me._DataFim
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataFim = value
        End Set
    End Property

End Class
End Namespace
