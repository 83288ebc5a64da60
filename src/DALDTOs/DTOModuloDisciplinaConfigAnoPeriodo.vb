' Holds one module's workload plan as flat fields. These are its keys, code, name and
' _CargaHoraria, then three parallel groups selected by the digit before Ano, each with an Ordem
' value plus three Horas and three Tempos values, followed by two totals and one distribution key
' per group. The single constructor copies its 32 arguments in that same order into public
' settable properties. Nothing is computed, validated or cross-checked, so the object reflects
' exactly what the caller passed.
Namespace DALDTOs
Public Class DTOModuloDisciplinaConfigAnoPeriodo

#Region "Propriedades"
    Public Property _PKPlanificacaoCursoHora As Integer
    Public Property _FKModuloCurricular As Integer
    Public Property _NumeroModulo As Integer
    Public Property _CodigoModulo As String
    Public Property _DesignacaoModulo As String
    ''' <summary>
    ''' Stored independently of _HorasTotal, and no code here relates the two.
    ''' </summary>
    Public Property _CargaHoraria As Double

    Public Property _Ordem1Ano As Integer
    Public Property _Horas1Ano1P As Double
    Public Property _Horas1Ano2P As Double
    Public Property _Horas1Ano3P As Double
    Public Property _Tempos1Ano1P As Double
    Public Property _Tempos1Ano2P As Double
    Public Property _Tempos1Ano3P As Double

    Public Property _Ordem2Ano As Integer
    Public Property _Horas2Ano1P As Double
    Public Property _Horas2Ano2P As Double
    Public Property _Horas2Ano3P As Double
    Public Property _Tempos2Ano1P As Double
    Public Property _Tempos2Ano2P As Double
    Public Property _Tempos2Ano3P As Double

    Public Property _Ordem3Ano As Integer
    Public Property _Horas3Ano1P As Double
    Public Property _Horas3Ano2P As Double
    Public Property _Horas3Ano3P As Double
    Public Property _Tempos3Ano1P As Double
    Public Property _Tempos3Ano2P As Double
    Public Property _Tempos3Ano3P As Double

    ''' <summary>
    ''' Taken as passed rather than summed. With 10, 12 and 8 in _Horas1Ano1P to _Horas1Ano3P and
    ''' zeros elsewhere, _HorasTotal still holds whatever the caller supplied, so a caller that
    ''' needs the sum of 30 must compute it.
    ''' </summary>
    Public Property _HorasTotal As Double
    Public Property _TemposTotal As Double

    'DISTRIBUIÇÃO ID
    Public Property _PKDistribuicaoModulo1 As Integer
    Public Property _PKDistribuicaoModulo2 As Integer
    Public Property _PKDistribuicaoModulo3 As Integer
#End Region

#Region "Construtores..."
    ''' <summary>
    ''' Parameters are positional and mostly consecutive Doubles, so exchanging two of them, such as
    ''' a Horas and a Tempos value, compiles without error. Keep calls in the declared group order.
    ''' </summary>
    Public Sub New(PKPlanificacaoCursoHora As Integer, FKModuloCurricular As Integer, NumeroModulo As Integer, CodigoModulo As String, DesignacaoModulo As String, CargaHoraria As Double,
                   Ordem1Ano As Integer, Horas1Ano1P As Double, Horas1Ano2P As Double, Horas1Ano3P As Double, Tempos1Ano1P As Double, Tempos1Ano2P As Double, Tempos1Ano3P As Double,
                   Ordem2Ano As Integer, Horas2Ano1P As Double, Horas2Ano2P As Double, Horas2Ano3P As Double, Tempos2Ano1P As Double, Tempos2Ano2P As Double, Tempos2Ano3P As Double,
                   Ordem3Ano As Integer, Horas3Ano1P As Double, Horas3Ano2P As Double, Horas3Ano3P As Double, Tempos3Ano1P As Double, Tempos3Ano2P As Double, Tempos3Ano3P As Double,
                   HorasTotal As Double, TemposTotal As Double, PKDistribuicaoModulo1 As Integer, PKDistribuicaoModulo2 As Integer, PKDistribuicaoModulo3 As Integer)

        _PKPlanificacaoCursoHora = PKPlanificacaoCursoHora
        _FKModuloCurricular = FKModuloCurricular
        _NumeroModulo = NumeroModulo
        _CodigoModulo = CodigoModulo
        _DesignacaoModulo = DesignacaoModulo
        _CargaHoraria = CargaHoraria

        _Ordem1Ano = Ordem1Ano
        _Horas1Ano1P = Horas1Ano1P
        _Horas1Ano2P = Horas1Ano2P
        _Horas1Ano3P = Horas1Ano3P
        _Tempos1Ano1P = Tempos1Ano1P
        _Tempos1Ano2P = Tempos1Ano2P
        _Tempos1Ano3P = Tempos1Ano3P

        _Ordem2Ano = Ordem2Ano
        _Horas2Ano1P = Horas2Ano1P
        _Horas2Ano2P = Horas2Ano2P
        _Horas2Ano3P = Horas2Ano3P
        _Tempos2Ano1P = Tempos2Ano1P
        _Tempos2Ano2P = Tempos2Ano2P
        _Tempos2Ano3P = Tempos2Ano3P

        _Ordem3Ano = Ordem3Ano
        _Horas3Ano1P = Horas3Ano1P
        _Horas3Ano2P = Horas3Ano2P
        _Horas3Ano3P = Horas3Ano3P
        _Tempos3Ano1P = Tempos3Ano1P
        _Tempos3Ano2P = Tempos3Ano2P
        _Tempos3Ano3P = Tempos3Ano3P

        _HorasTotal = HorasTotal
        _TemposTotal = TemposTotal

        _PKDistribuicaoModulo1 = PKDistribuicaoModulo1
        _PKDistribuicaoModulo2 = PKDistribuicaoModulo2
        _PKDistribuicaoModulo3 = PKDistribuicaoModulo3
    End Sub
#End Region

End Class
End Namespace
