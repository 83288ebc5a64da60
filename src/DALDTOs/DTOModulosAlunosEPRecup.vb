' Holds one module record together with five related values. Nine values sit in private fields
' behind wrapper properties. The other five, _DataProva, _HoraProva, _SalaProva,
' _InscricaoFeitaExternamente and _Assiduidade, are public auto-properties with underscore names.
' The constructor fills all fourteen in one call, and every one can be replaced afterwards.
' Nothing is parsed, validated or derived from another member.
Namespace DALDTOs
Public Class DTOModulosAlunosEPRecup
    ''' <summary>
    ''' These are the backing fields for the wrapper properties below. Each wrapper reads or writes
    ''' its field directly, with no validation and no side effects.
    ''' </summary>
    Private _PK_ProvaRecuperacao As Integer
    Private _FK_LinhaMatriculaModulo As Integer
    Private _FK_Modulo As Integer
    Private _Codigo_Modulo As String
    ''' <summary>
    ''' Ano_Modulo is kept as a String, not a number, so comparing or sorting it follows text rules:
    ''' "10" sorts before "2".
    ''' </summary>
    Private _Ano_Modulo As String
    Private _Nome_Modulo As String
    Private _Modulo_JaLeccionado As Boolean
    Private _Modulo_JaComNotas As Boolean
    Private _CargaHoraria_Modulo As Double

    ''' <summary>
    ''' These auto-properties store text exactly as given. _DataProva and _HoraProva are not parsed
    ''' as dates or times, so they keep whatever format the caller produced, including an empty
    ''' string or Nothing.
    ''' </summary>
    Public Property _DataProva As String
    Public Property _HoraProva As String
    Public Property _SalaProva As String
    Public Property _InscricaoFeitaExternamente As Boolean
    Public Property _Assiduidade As String

    Public Property PK_ProvaRecuperacao() As Integer
        Get
            Return _PK_ProvaRecuperacao
        End Get
        Set(ByVal value As Integer)
            _PK_ProvaRecuperacao = value
        End Set
    End Property

    Public Property FK_LinhaMatriculaModulo() As Integer
        Get
            Return _FK_LinhaMatriculaModulo
        End Get
        Set(ByVal value As Integer)
            _FK_LinhaMatriculaModulo = value
        End Set
    End Property

    Public Property FK_Modulo() As Integer
        Get
            Return _FK_Modulo
        End Get
        Set(ByVal value As Integer)
            _FK_Modulo = value
        End Set
    End Property

    Public Property Codigo_Modulo() As String
        Get
            Return _Codigo_Modulo
        End Get
        Set(ByVal value As String)
            _Codigo_Modulo = value
        End Set
    End Property

    Public Property Ano_Modulo() As String
        Get
            Return _Ano_Modulo
        End Get
        Set(ByVal value As String)
            _Ano_Modulo = value
        End Set
    End Property

    Public Property Nome_Modulo() As String
        Get
            Return _Nome_Modulo
        End Get
        Set(ByVal value As String)
            _Nome_Modulo = value
        End Set
    End Property

    ''' <summary>
    ''' The two Boolean flags are independent, and nothing prevents them from being True at the same
    ''' time.
    ''' </summary>
    Public Property Modulo_JaLeccionado() As Boolean
        Get
            Return _Modulo_JaLeccionado
        End Get
        Set(ByVal value As Boolean)
            _Modulo_JaLeccionado = value
        End Set
    End Property

    Public Property Modulo_JaComNotas() As Boolean
        Get
            Return _Modulo_JaComNotas
        End Get
        Set(ByVal value As Boolean)
            _Modulo_JaComNotas = value
        End Set
    End Property

    ''' <summary>
    ''' A Double, so fractional values such as 12.5 are kept as passed, with no rounding or range
    ''' check.
    ''' </summary>
    Public Property CargaHoraria_Modulo() As Double
        Get
            Return _CargaHoraria_Modulo
        End Get
        Set(ByVal value As Double)
            _CargaHoraria_Modulo = value
        End Set
    End Property

    ''' <summary>
    ''' Arguments are assigned in declaration order. Three Integers, then three Strings, and later
    ''' three more Strings sit side by side, so a swapped pair compiles and is stored silently.
    ''' Because this constructor has parameters, the class has no parameterless constructor.
    ''' </summary>
    Public Sub New(PKProvaRecuperacao As Integer, _
                   FKLinhaMatriculaModulo As Integer, _
                   FKModulo As Integer, _
                   CodigoModulo As String, _
                   AnoModulo As String, _
                   NomeModulo As String, _
                   ModuloJaLeccionado As Boolean, _
                   ModuloJaComNotas As Boolean, _
                   CargaHorariaModulo As Double, _
                   DataProva As String, _
                   HoraProva As String, _
                   SalaProva As String, _
                   InscricaoFeitaExternamente As Boolean, _
                   Assiduidade As String)

        Me._PK_ProvaRecuperacao = PKProvaRecuperacao
        Me._FK_LinhaMatriculaModulo = FKLinhaMatriculaModulo
        Me._FK_Modulo = FKModulo
        Me._Codigo_Modulo = CodigoModulo
        Me._Ano_Modulo = AnoModulo
        Me._Nome_Modulo = NomeModulo
        Me._Modulo_JaLeccionado = ModuloJaLeccionado
        Me._Modulo_JaComNotas = ModuloJaComNotas
        Me._CargaHoraria_Modulo = CargaHorariaModulo

        ' The auto-properties are assigned after the backing fields. The order has no effect,
        ' because no setter reads another member.
        Me._DataProva = DataProva
        Me._HoraProva = HoraProva
        Me._SalaProva = SalaProva
        Me._InscricaoFeitaExternamente = InscricaoFeitaExternamente
        Me._Assiduidade = Assiduidade
    End Sub

End Class
End Namespace
