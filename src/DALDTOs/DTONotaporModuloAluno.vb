' Carries one student's grade record for a module enrollment line between the data layer and its
' callers, with no behaviour of its own. The single constructor copies each argument into the
' matching auto-property. Every property keeps a public setter, so callers may change values
' afterwards. Nothing validates or converts input, so null strings, negative numbers and unparsed
' date text are stored exactly as passed.
Namespace DALDTOs
    Public Class DTONotaPorModuloAluno
        Public Property _PKLinhaMatriculaModulo As Integer
        Public Property _NumOrdem As Integer
        Public Property _FKAluno As Integer
        Public Property _FKLinhaMatricula As Integer
        Public Property _ProvaRecuperacao As Boolean
        Public Property _NumProcesso As Integer
        Public Property _NomeAluno As String
        Public Property _SituacaoDisciplina As String
        ''' <summary>
        ''' The proposed grade, the final grade and the authorization flag each sit beside an
        ''' initial counterpart filled from a separate argument, and nothing in this class keeps the
        ''' pairs in step or compares them.
        ''' </summary>
        Public Property _NotaProposta As Double
        Public Property _NotaInicialProposta As Double
        Public Property _DataNotaProposta As String
        Public Property _NotaFinal As Double
        Public Property _NotaInicialFinal As Double
        Public Property _DataNota As String
        Public Property _FKSituacaoModulo As Integer
        Public Property _AutorizouNota As Boolean
        Public Property _AutorizouNotaInicial As Boolean

        Public Property _NotaCriteriosAvaliacao As String
        Public Property NotaObs As String
        ''' <summary>
        ''' Arguments are positional and many share a type, so swapping two Integers, two Doubles or
        ''' two Strings still compiles but lands values in the wrong properties; keep call sites in
        ''' this exact order.
        ''' </summary>
        Public Sub New(ByVal PKLinhaMatriculaModulo As Integer, ByVal NumOrdem As Integer, ByVal FKAluno As Integer, ByVal FKLinhaMatricula As Integer, ByVal ProvaRecuperacao As Boolean, ByVal NumProcesso As Integer, ByVal NomeAluno As String,
            ByVal SituacaoDisciplina As String, ByVal NotaProposta As Double, ByVal NotaInicialProposta As Double, ByVal DataNotaProposta As String, ByVal NotaFinal As Double, ByVal NotaInicialFinal As Double, ByVal DataNota As String, ByVal FKSituacaoModulo As Integer, ByVal AutorizouNota As Boolean, ByVal AutorizouNotaInicial As Boolean,
            ByVal NotaCriteriosAvaliacao As String, ByVal NotaObs As String)
            Me._PKLinhaMatriculaModulo = PKLinhaMatriculaModulo
            Me._NumOrdem = NumOrdem
            Me._FKAluno = FKAluno
            Me._FKLinhaMatricula = FKLinhaMatricula
            Me._ProvaRecuperacao = ProvaRecuperacao
            Me._NumProcesso = NumProcesso
            Me._NomeAluno = NomeAluno
            Me._SituacaoDisciplina = SituacaoDisciplina
            Me._NotaProposta = NotaProposta
            Me._NotaInicialProposta = NotaInicialProposta
            Me._DataNotaProposta = DataNotaProposta
            Me._NotaFinal = NotaFinal
            Me._NotaInicialFinal = NotaInicialFinal
            Me._DataNota = DataNota
            Me._FKSituacaoModulo = FKSituacaoModulo
            Me._AutorizouNota = AutorizouNota
            Me._AutorizouNotaInicial = AutorizouNotaInicial
            Me._NotaCriteriosAvaliacao = NotaCriteriosAvaliacao
            Me.NotaObs = NotaObs

        End Sub

    End Class
End Namespace
