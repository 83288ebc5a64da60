' Holds one synthesis record keyed by PK_ProfessorSintese, with a Dificuldades text, an Estrategia
' text and an Observacoes text for each of the periods 1 to 3. The Dificuldades and Estrategia
' values sit behind private fields and conventional properties. The three Observacoes values are
' public auto-implemented properties with a leading underscore, so callers read them as
' _Observacoes1Periodo to _Observacoes3Periodo. The constructor sets all ten values, and no
' property validates or converts anything.
Namespace DALDTOs
Public Class DTOSinteses
    Public Shadows Property _Observacoes1Periodo As String
    Public Shadows Property _Observacoes2Periodo As String
    Public Shadows Property _Observacoes3Periodo As String

    ''' <summary>
    ''' Parameters alternate Dificuldades and Estrategia for each period, then list the three
    ''' Observacoes. All nine texts are String, so an argument shifted by one position compiles and
    ''' lands in the wrong period or slot.
    ''' </summary>
    Public Sub New(PKProfessorSintese As Integer, DificuldadesPeriodo1 As String, EstrategiaPeriodo1 As String, DificuldadesPeriodo2 As String, EstrategiaPeriodo2 As String, DificuldadesPeriodo3 As String, EstrategiaPeriodo3 As String, Observacoes1Periodo As String, Observacoes2Periodo As String, Observacoes3Periodo As String)
        _PK_ProfessorSintese = PKProfessorSintese
        _Dificuldades1Periodo = DificuldadesPeriodo1
        _Estrategia1Periodo = EstrategiaPeriodo1
        _Dificuldades2Periodo = DificuldadesPeriodo2
        _Estrategia2Periodo = EstrategiaPeriodo2
        _Dificuldades3Periodo = DificuldadesPeriodo3
        _Estrategia3Periodo = EstrategiaPeriodo3
        ' Me._Observacoes1Periodo names the auto-property itself, not a private field; its backing
        ' storage is generated by the compiler.
        Me._Observacoes1Periodo = Observacoes1Periodo
        Me._Observacoes2Periodo = Observacoes2Periodo
        Me._Observacoes3Periodo = Observacoes3Periodo
    End Sub

    ''' <summary>
    ''' PK_ProfessorSintese is the record's only key and the only non-String value in the class.
    ''' </summary>
    Private _PK_ProfessorSintese As Integer
    Public Property PK_ProfessorSintese() As Integer
        Get
            Return _PK_ProfessorSintese
        End Get
        Set(ByVal value As Integer)
            _PK_ProfessorSintese = value
        End Set
    End Property

    Private _Dificuldades1Periodo As String
    Public Property Dificuldades1Periodo() As String
        Get
            Return _Dificuldades1Periodo
        End Get
        Set(ByVal value As String)
            _Dificuldades1Periodo = value
        End Set
    End Property

    Private _Estrategia1Periodo As String
    Public Property Estrategia1Periodo() As String
        Get
            Return _Estrategia1Periodo
        End Get
        Set(ByVal value As String)
            _Estrategia1Periodo = value
        End Set
    End Property

    Private _Dificuldades2Periodo As String
    Public Property Dificuldades2Periodo() As String
        Get
            Return _Dificuldades2Periodo
        End Get
        Set(ByVal value As String)
            _Dificuldades2Periodo = value
        End Set
    End Property

    Private _Estrategia2Periodo As String
    Public Property Estrategia2Periodo() As String
        Get
            Return _Estrategia2Periodo
        End Get
        Set(ByVal value As String)
            _Estrategia2Periodo = value
        End Set
    End Property

    Private _Dificuldades3Periodo As String
    Public Property Dificuldades3Periodo() As String
        Get
            Return _Dificuldades3Periodo
        End Get
        Set(ByVal value As String)
            _Dificuldades3Periodo = value
        End Set
    End Property

    Private _Estrategia3Periodo As String
    Public Property Estrategia3Periodo() As String
        Get
            Return _Estrategia3Periodo
        End Get
        Set(ByVal value As String)
            _Estrategia3Periodo = value
        End Set
    End Property


End Class
End Namespace
