' Holds one row of figures keyed by PK_MapaApuramentoMISI and Ano_Civil, as plain data with no
' behaviour. All twenty-eight properties are auto-implemented, and the single constructor takes
' them in declaration order, writing each straight into its backing field. No total is computed
' here: Valor_Global and every other amount is stored exactly as passed, and no relation between
' the annual and monthly fields, or between the contract and paid values, is enforced.
Namespace DALDTOs
Public Class DTOMapaApuramentoMISI
#Region "Propriedades"
    Public Property PK_MapaApuramentoMISI As Integer
    Public Property Ano_Civil As Integer
    ''' <summary>
    ''' Annual and monthly amounts are separate values; setting Vencimentos_Anual does not change
    ''' Vencimentos_Mes, so callers keep each pair consistent themselves.
    ''' </summary>
    Public Property Vencimentos_Anual As Double
    Public Property Vencimentos_Mes As Double
    Public Property SubRefeicao_Anual As Double
    Public Property SubRefeicao_Mes As Double
    Public Property Seguranca_Social As Double
    ''' <summary>
    ''' CGA_SetDez and CGA_JanAgo are independent Double values; no sum of the two is kept in this
    ''' class.
    ''' </summary>
    Public Property CGA_SetDez As Double
    Public Property CGA_JanAgo As Double
    Public Property Seguros_Docentes As Double
    Public Property Despesas_Funcionamento As Double
    Public Property Vencimentos_Psicologo As Double
    Public Property SegSocial_Psicologo As Double
    Public Property Seguro_Psicologo As Double
    ''' <summary>
    ''' Cantina_Propria, Cantina_Concessionada and NaoTem_Cantina are three independent Booleans;
    ''' nothing here stops more than one being True or all three being False, so readers decide how
    ''' to treat such combinations.
    ''' </summary>
    Public Property Cantina_Propria As Boolean
    Public Property Cantina_Concessionada As Boolean
    Public Property Vencimentos_Cantina As Double
    Public Property SegSocial_Cantina As Double
    Public Property Seguros_Cantina As Double
    Public Property Preco_Refeicao As Double
    Public Property Numero_Alunos As Integer
    Public Property Valor_Global As Double
    Public Property Valor_Contrato As Double
    Public Property Valor_Pago As Double
    Public Property Valor_Aditamento As Double
    Public Property NaoTem_Cantina As Boolean
    ''' <summary>
    ''' These two meal totals and Numero_Alunos are Integers, while the money amounts beside them
    ''' are Doubles.
    ''' </summary>
    Public Property TotalRefeicoes_EscA As Integer
    Public Property TotalRefeicoes_EscB As Integer
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Twenty of the twenty-eight parameters are Double, so passing two amounts in the wrong order
    ''' compiles without any warning. An Integer argument widens to Double silently, while a Double
    ''' passed to one of the five Integer parameters is rejected under Option Strict On or rounded
    ''' when it is off.
    ''' </summary>
    Public Sub New(ByVal PKMapaApuramentoMISI As Integer, _
                   ByVal AnoCivil As Integer, _
                   ByVal VencimentosAnual As Double,
                   ByVal VencimentosMes As Double, _
                   ByVal SubRefeicaoAnual As Double, _
                   ByVal SubRefeicaoMes As Double, _
                   ByVal SegurancaSocial As Double, _
                   ByVal CGASetDez As Double, _
                   ByVal CGAJanAgo As Double, _
                   ByVal SegurosDocentes As Double, _
                   ByVal DespesasFuncionamento As Double, _
                   ByVal VencimentosPsicologo As Double, _
                   ByVal SegSocialPsicologo As Double, _
                   ByVal SeguroPsicologo As Double, _
                   ByVal CantinaPropria As Boolean, _
                   ByVal CantinaConcessionada As Boolean, _
                   ByVal VencimentosCantina As Double, _
                   ByVal SegSocialCantina As Double, _
                   ByVal SegurosCantina As Double, _
                   ByVal PrecoRefeicao As Double, _
                   ByVal NumeroAlunos As Integer, _
                   ByVal ValorGlobal As Double, _
                   ByVal ValorContrato As Double, _
                   ByVal ValorPago As Double, _
                   ByVal ValorAditamento As Double, _
                   ByVal NaoTemCantina As Boolean, _
                   ByVal TotalRefeicoesEscA As Integer, _
                   ByVal TotalRefeicoesEscB As Integer)
        _PK_MapaApuramentoMISI = PKMapaApuramentoMISI
        _Ano_Civil = AnoCivil
        _Vencimentos_Anual = VencimentosAnual
        _Vencimentos_Mes = VencimentosMes
        _SubRefeicao_Anual = SubRefeicaoAnual
        _SubRefeicao_Mes = SubRefeicaoMes
        _Seguranca_Social = SegurancaSocial
        _CGA_SetDez = CGASetDez
        _CGA_JanAgo = CGAJanAgo
        _Seguros_Docentes = SegurosDocentes
        _Despesas_Funcionamento = DespesasFuncionamento
        _Vencimentos_Psicologo = VencimentosPsicologo
        _SegSocial_Psicologo = SegSocialPsicologo
        _Seguro_Psicologo = SeguroPsicologo
        _Cantina_Propria = CantinaPropria
        _Cantina_Concessionada = CantinaConcessionada
        _Vencimentos_Cantina = VencimentosCantina
        _SegSocial_Cantina = SegSocialCantina
        _Seguros_Cantina = SegurosCantina
        _Preco_Refeicao = PrecoRefeicao
        _Numero_Alunos = NumeroAlunos
        _Valor_Global = ValorGlobal
        _Valor_Contrato = ValorContrato
        _Valor_Pago = ValorPago
        _Valor_Aditamento = ValorAditamento
        _NaoTem_Cantina = NaoTemCantina
        _TotalRefeicoes_EscA = TotalRefeicoesEscA
        _TotalRefeicoes_EscB = TotalRefeicoesEscB
    End Sub
#End Region

End Class
End Namespace
