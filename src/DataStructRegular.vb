''' <summary>
''' The settings that a class (M_Turma.DadosExtra) keeps as JSON, one object per key: the
''' assessment calendar of the three periods, the lesson-summary rules and the class director's
''' rights over the students' data.
''' </summary>
Namespace DataStructRegular

    ''' <summary>Start of the 1st period and the intercalar assessment dates, with the publishing and locking of each period's intercalar syntheses.</summary>
    Public Class ConfigTurmaAvaliacao
        Public Property Inicio1P As Date
        Public Property Intercalar1P As Date
        Public Property Intercalar2P As Date
        Public Property Intercalar3P As Date
        Public Property PublicarSintesesIntercalares1P As Boolean
        Public Property PublicarSintesesIntercalares2P As Boolean
        Public Property PublicarSintesesIntercalares3P As Boolean
        Public Property BloquearSinteses1PIntercalar As Boolean
        Public Property BloquearSinteses2PIntercalar As Boolean
        Public Property BloquearSinteses3PIntercalar As Boolean
    End Class

    ''' <summary>The class's lesson-summary rules: time limits in minutes and what a summary may or must do.</summary>
    Public Class ConfigTurmaSumario
        Public Property NumMinutos As Integer
        Public Property NumMinutosFazerSumario As Integer
        Public Property NumMinutosFazerSumarioAntesDoTempo As Integer
        Public Property NumMinutosFaltas As Integer
        Public Property NumMinutosFazerSumarioPontualidade As Integer
        Public Property MinutosTempoLectivo As Integer
        Public Property ValidaIpsExternos As Boolean
        Public Property SumarioRestritoAoHorario As Boolean
        Public Property SumarioNaoLectivoRestritoAoHorario As Boolean
        Public Property CalculaAulasPelosSumarios As Boolean
        Public Property CalcularFaltasCEFPorCurso As Boolean
        Public Property MarcarSumariosPontualidadePorBloco As Boolean
        Public Property PermitirRealizacaoSumarioPontualidadeForaDoAlcance As Boolean
        Public Property PermitirSumariosSemNumeracao As Boolean
        Public Property RecuperacaoFaltasContaParaLimites As Boolean
    End Class

    ''' <summary>What the class director may edit about the students: their identification and their absences.</summary>
    Public Class ConfigTurmaAluno
        Public Property DTEditaIdent As Boolean
        Public Property DTEditaFaltas As Boolean
    End Class

End Namespace
