' Holds one module's schedule line: keys, a module number, code and name, a distribution key, an
' order number, three time counts, start and end dates as text, a flag with a count of times left
' after the end date, and a list of teacher names. The constructor assigns every value in one
' call. Most values sit behind private fields with public properties, while three are public
' auto-properties. No property derives or checks another.
Namespace DALDTOs
Public Class DTOCronogramaModulo

#Region "Construtor"

    Public Sub New(PKModuloCurricular As Integer, NumeroModulo As Integer, CodigoModulo As String, NomeModulo As String, FKDistribuicaoModulo As Integer, NumeroOrdem As Integer, TemposCurriculares As Double, TemposLeccionados As Double, TemposFaltam As Double, DataInicio As String, DataConclusao As String, TemMaisTemposAposDataFim As Boolean, QuantosTemposFaltamAposDataFim As Double, Docentes As List(Of String))

        ' Numero_Modulo and Numero_Ordem come from separate arguments, so a module's number and
        ' its place in the order can differ.
        _PK_ModuloCurricular = PKModuloCurricular
        _Numero_Modulo = NumeroModulo
        _Codigo_Modulo = CodigoModulo
        _Nome_Modulo = NomeModulo
        _FK_DistribuicaoModulo = FKDistribuicaoModulo
        _Numero_Ordem = NumeroOrdem
        _Tempos_Curriculares = TemposCurriculares
        _Tempos_Leccionados = TemposLeccionados
        ' Tempos_Faltam is stored as given. With 20 curricular and 15 taught, it holds whatever
        ' was passed, not a computed 5.
        _Tempos_Faltam = TemposFaltam
        _Data_Inicio = DataInicio
        _Data_Conclusao = DataConclusao
        ' The flag and the count are set independently. The constructor accepts True with a count
        ' of 0, or False with a positive count.
        _TemMaisTemposAposDataFim = TemMaisTemposAposDataFim
        _QuantosTemposFaltamAposDataFim = QuantosTemposFaltamAposDataFim
        ' The teacher list is stored by reference, so the caller's later edits to it are visible
        ' here.
        _Docentes = Docentes

    End Sub

#End Region

#Region "Propriedades"
    Private _PK_ModuloCurricular As Integer
    Public Property PK_ModuloCurricular() As Integer
        Get
            Return _PK_ModuloCurricular
        End Get
        Set(ByVal value As Integer)
            _PK_ModuloCurricular = value
        End Set
    End Property

    ''' <summary>
    ''' These three are public auto-properties named with a leading underscore. The constructor
    ''' writes to them directly, and outside code reaches them by these underscore names, not
    ''' through wrapper properties like the others.
    ''' </summary>
    Public Property _TemMaisTemposAposDataFim As Boolean
    Public Property _QuantosTemposFaltamAposDataFim As Double
    Public Property _Docentes As List(Of String)

    Private _Numero_Modulo As Integer
    Public Property Numero_Modulo() As Integer
        Get
            Return _Numero_Modulo
        End Get
        Set(ByVal value As Integer)
            _Numero_Modulo = value
        End Set
    End Property

    Private _Codigo_Modulo As String
    Public Property Codigo_Modulo() As String
        Get
            Return _Codigo_Modulo
        End Get
        Set(ByVal value As String)
            _Codigo_Modulo = value
        End Set
    End Property

    Private _Nome_Modulo As String
    Public Property Nome_Modulo() As String
        Get
            Return _Nome_Modulo
        End Get
        Set(ByVal value As String)
            _Nome_Modulo = value
        End Set
    End Property

    Private _FK_DistribuicaoModulo As Integer
    Public Property FK_DistribuicaoModulo() As Integer
        Get
            Return _FK_DistribuicaoModulo
        End Get
        Set(ByVal value As Integer)
            _FK_DistribuicaoModulo = value
        End Set
    End Property

    Private _Numero_Ordem As Integer
    Public Property Numero_Ordem() As Integer
        Get
            Return _Numero_Ordem
        End Get
        Set(ByVal value As Integer)
            _Numero_Ordem = value
        End Set
    End Property

    Private _Tempos_Curriculares As Double
    Public Property Tempos_Curriculares() As Double
        Get
            Return _Tempos_Curriculares
        End Get
        Set(ByVal value As Double)
            _Tempos_Curriculares = value
        End Set
    End Property

    Private _Tempos_Leccionados As Double
    Public Property Tempos_Leccionados() As Double
        Get
            Return _Tempos_Leccionados
        End Get
        Set(ByVal value As Double)
            _Tempos_Leccionados = value
        End Set
    End Property

    Private _Tempos_Faltam As Double
    Public Property Tempos_Faltam() As Double
        Get
            Return _Tempos_Faltam
        End Get
        Set(ByVal value As Double)
            _Tempos_Faltam = value
        End Set
    End Property

    Private _Data_Inicio As String
    Public Property Data_Inicio() As String
        Get
            Return _Data_Inicio
        End Get
        Set(ByVal value As String)
            _Data_Inicio = value
        End Set
    End Property

    ''' <summary>
    ''' The conclusion date is text, like Data_Inicio, and nothing checks that it falls after the
    ''' start.
    ''' </summary>
    Private _Data_Conclusao As String
    Public Property Data_Conclusao() As String
        Get
            Return _Data_Conclusao
        End Get
        Set(ByVal value As String)
            _Data_Conclusao = value
        End Set
    End Property

#End Region

End Class
End Namespace
