' Describes one module with its identity (key, Numero, Codigo, Designacao), the nullable
' Precedencias, a CargaHoraria and three parallel sets of values suffixed 1Ano, 2Ano and 3Ano. It
' also holds start and end integers and the _UsarParaMediaDisciplina flag. Sixteen values live in
' private fields behind wrapper properties, and six more are public auto-properties with
' underscore names. The constructor takes all twenty-two positionally. No member is computed from
' another, so totals and per-year values agree only if the caller supplies them that way.
Namespace DALDTOs
Public Class DTOModulosDisciplina
    Private _FK_ModuloCurricular As Integer
    Private _Numero As Integer
    Private _Codigo As String
    Private _Designacao As String
    ''' <summary>
    ''' Nullable, so a module can carry no Precedencias value at all. Reading Precedencias.Value
    ''' when HasValue is False throws InvalidOperationException, so callers should check HasValue or
    ''' use GetValueOrDefault.
    ''' </summary>
    Private _Precedencias As Nullable(Of Integer)
    Private _CargaHoraria As Double
    ''' <summary>
    ''' Each Ordem and Horas pair belongs to one of the three year suffixes. The class gives zero no
    ''' special meaning, so a zero is stored like any other value.
    ''' </summary>
    Private _Ordem1Ano As Integer
    Private _Horas1Ano As Double
    Private _Ordem2Ano As Integer
    Private _Horas2Ano As Double
    Private _Ordem3Ano As Integer
    Private _Horas3Ano As Double
    ''' <summary>
    ''' _HorasTotal is stored as passed and never recomputed. Passing HorasAno1 30, HorasAno2 20,
    ''' HorasAno3 0 and HorasTotalModulo 40 yields HorasTotal 40, not 50. Setting Horas1Ano later
    ''' also leaves HorasTotal unchanged.
    ''' </summary>
    Private _HorasTotal As Double
    ''' <summary>
    ''' There is one distribution key per year suffix. These are plain Integers, so no null marker
    ''' can show that a year has no key.
    ''' </summary>
    Private _PK_DistribuicaoModulo1 As Integer
    Private _PK_DistribuicaoModulo2 As Integer
    Private _PK_DistribuicaoModulo3 As Integer

    ''' <summary>
    ''' The Tempos values are Doubles kept apart from the Horas values, and the class never converts
    ''' between the two.
    ''' </summary>
    Public Property _Tempos1Ano As Double

    Public Property _Tempos2Ano As Double

    Public Property _Tempos3Ano As Double

    ''' <summary>
    ''' The start and end values are plain Integers. Nothing enforces that _AnoLetivoInicioModulo is
    ''' not greater than _AnoLetivoFimModulo.
    ''' </summary>
    Public Property _AnoLetivoInicioModulo As Integer

    Public Property _AnoLetivoFimModulo As Integer

    ''' <summary>
    ''' This flag is read and written directly as _UsarParaMediaDisciplina, with no wrapper.
    ''' </summary>
    Public Property _UsarParaMediaDisciplina As Boolean

    Public Property FK_ModuloCurricular() As Integer
        Get
            Return _FK_ModuloCurricular
        End Get
        Set(ByVal value As Integer)
            _FK_ModuloCurricular = value
        End Set
    End Property

    Public Property Numero() As Integer
        Get
            Return _Numero
        End Get
        Set(ByVal value As Integer)
            _Numero = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    Public Property Designacao() As String
        Get
            Return _Designacao
        End Get
        Set(ByVal value As String)
            _Designacao = value
        End Set
    End Property

    ''' <summary>
    ''' The wrapper passes the Nullable through unchanged, so assigning Nothing clears the value
    ''' instead of storing zero.
    ''' </summary>
    Public Property Precedencias() As Nullable(Of Integer)
        Get
            Return _Precedencias
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _Precedencias = value
        End Set
    End Property

    Public Property CargaHoraria() As Double
        Get
            Return _CargaHoraria
        End Get
        Set(ByVal value As Double)
            _CargaHoraria = value
        End Set
    End Property

    Public Property Ordem1Ano() As Integer
        Get
            Return _Ordem1Ano
        End Get
        Set(ByVal value As Integer)
            _Ordem1Ano = value
        End Set
    End Property

    Public Property Horas1Ano() As Double
        Get
            Return _Horas1Ano
        End Get
        Set(ByVal value As Double)
            _Horas1Ano = value
        End Set
    End Property

    Public Property Ordem2Ano() As Integer
        Get
            Return _Ordem2Ano
        End Get
        Set(ByVal value As Integer)
            _Ordem2Ano = value
        End Set
    End Property

    Public Property Horas2Ano() As Double
        Get
            Return _Horas2Ano
        End Get
        Set(ByVal value As Double)
            _Horas2Ano = value
        End Set
    End Property

    Public Property Ordem3Ano() As Integer
        Get
            Return _Ordem3Ano
        End Get
        Set(ByVal value As Integer)
            _Ordem3Ano = value
        End Set
    End Property

    Public Property Horas3Ano() As Double
        Get
            Return _Horas3Ano
        End Get
        Set(ByVal value As Double)
            _Horas3Ano = value
        End Set
    End Property


    Public Property HorasTotal() As Double
        Get
            Return _HorasTotal
        End Get
        Set(ByVal value As Double)
            _HorasTotal = value
        End Set
    End Property

    Public Property PK_DistribuicaoModulo1() As Integer
        Get
            Return _PK_DistribuicaoModulo1
        End Get
        Set(ByVal value As Integer)
            _PK_DistribuicaoModulo1 = value
        End Set
    End Property

    Public Property PK_DistribuicaoModulo2() As Integer
        Get
            Return _PK_DistribuicaoModulo2
        End Get
        Set(ByVal value As Integer)
            _PK_DistribuicaoModulo2 = value
        End Set
    End Property

    Public Property PK_DistribuicaoModulo3() As Integer
        Get
            Return _PK_DistribuicaoModulo3
        End Get
        Set(ByVal value As Integer)
            _PK_DistribuicaoModulo3 = value
        End Set
    End Property

    ''' <summary>
    ''' Parameters map to fields by position, not by name. The six Ordem and Horas arguments
    ''' alternate Integer and Double, while the three PKDistribuicaoModulo and the three Tempos
    ''' arguments each share a type. Swapping two neighbours of the same type compiles without
    ''' warning. An Integer passed where a Double is expected also widens silently, so a misplaced
    ''' Ordem can land in a Horas slot.
    ''' </summary>
    Public Sub New(FKModuloCurricular As Integer, _
                   NumeroModulo As Integer, _
                   CodigoModulo As String, _
                   DesignacaoModulo As String, _
                   PrecedenciasModulo As Nullable(Of Integer), _
                   CargaHorariaModulo As Double, _
                   OrdemAno1 As Integer, _
                   HorasAno1 As Double, _
                   OrdemAno2 As Integer, _
                   HorasAno2 As Double, _
                   OrdemAno3 As Integer, _
                   HorasAno3 As Double, _
                   HorasTotalModulo As Double, _
                   PKDistribuicaoModulo1 As Integer, _
                   PKDistribuicaoModulo2 As Integer, _
                   PKDistribuicaoModulo3 As Integer, _
                   Tempos1Ano As Double, _
                   Tempos2Ano As Double, _
                   Tempos3Ano As Double, _
                   AnoLetivoInicioModulo As Integer, _
                   AnoLetivoFimModulo As Integer, _
                   UsarParaMediaDisciplina As Boolean)

        Me._FK_ModuloCurricular = FKModuloCurricular
        Me._Numero = NumeroModulo
        Me._Codigo = CodigoModulo
        Me._Designacao = DesignacaoModulo
        Me._Precedencias = PrecedenciasModulo
        Me._CargaHoraria = CargaHorariaModulo
        Me._Ordem1Ano = OrdemAno1
        Me._Horas1Ano = HorasAno1
        Me._Ordem2Ano = OrdemAno2
        Me._Horas2Ano = HorasAno2
        Me._Ordem3Ano = OrdemAno3
        Me._Horas3Ano = HorasAno3
        Me._HorasTotal = HorasTotalModulo
        Me._PK_DistribuicaoModulo1 = PKDistribuicaoModulo1
        Me._PK_DistribuicaoModulo2 = PKDistribuicaoModulo2
        Me._PK_DistribuicaoModulo3 = PKDistribuicaoModulo3
        ' The auto-properties are assigned last. Nothing depends on this order, since no setter
        ' reads another member.
        Me._Tempos1Ano = Tempos1Ano
        Me._Tempos2Ano = Tempos2Ano
        Me._Tempos3Ano = Tempos3Ano
        Me._AnoLetivoInicioModulo = AnoLetivoInicioModulo
        Me._AnoLetivoFimModulo = AnoLetivoFimModulo
        Me._UsarParaMediaDisciplina = UsarParaMediaDisciplina

    End Sub

End Class
End Namespace
