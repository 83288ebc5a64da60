' Describes one UFCD line with its key, order, codes, name, hours, reference, area and level
' texts, component, abbreviation, status flags, module key, the list of curricular matrix keys
' with hours, a UC flag and credit points. Every value is a public auto-property whose name starts
' with an underscore. The properties are filled only by the twenty-argument constructor and stay
' writable afterwards.
Namespace DALDTOs
    Public Class DTOLinhaUFCD

        Public Property _PKUFCD As Integer
        Public Property _Ordem As Integer
        Public Property _CodigoUFCD As String
        Public Property _UFCD As String
        Public Property _CargaHorariaUnidade As Double
        Public Property _CodigoReferencia As String
        Public Property _CodigoArea As String
        Public Property _Area As String
        Public Property _Referencial As String
        Public Property _NivelQNQ As String
        Public Property _NivelQEQ As String
        Public Property _Componente As String
        Public Property _Sigla As String
        Public Property _EmUso As Boolean
        Public Property _TemMatriculaAssociadaOuSumario As Boolean
        Public Property _FKModuloCurricular As Integer
        Public Property _UfcdCriadaManualmente As Boolean
        ''' <summary>
        ''' Holds the list reference passed in, not a copy, so a Nothing argument or later changes
        ''' made by the caller carry through.
        ''' </summary>
        Public Property _MatrizCurricularComHoras As List(Of Integer)
        Public Property _DoTipoUC As Boolean
        Public Property _PontosCredito As Double

        ''' <summary>
        ''' Arguments map one-to-one onto the properties in declaration order. Many neighbouring
        ''' parameters share the String or Boolean type, so a swapped pair compiles and stores the
        ''' wrong value without any error.
        ''' </summary>
        Public Sub New(ByVal PKUFCD As Integer, ByVal Ordem As Integer, ByVal CodigoUFCD As String, ByVal UFCD As String, ByVal CargaHorariaUnidade As Double, ByVal CodigoReferencia As String _
                       , ByVal CodigoArea As String, ByVal Area As String, ByVal Referencial As String, ByVal NivelQNQ As String, ByVal NivelQEQ As String, ByVal Componente As String _
                       , ByVal Sigla As String, ByVal EmUso As Boolean, ByVal TemMatriculaAssociadaOuSumario As Boolean, ByVal FKModuloCurricular As Integer _
                       , ByVal UfcdCriadaManualmente As Boolean, ByVal MatrizCurricularComHoras As List(Of Integer), ByVal DoTipoUC As Boolean, ByVal PontosCredito As Double)
            Me._PKUFCD = PKUFCD
            Me._Ordem = Ordem
            Me._CodigoUFCD = CodigoUFCD
            Me._UFCD = UFCD
            Me._CargaHorariaUnidade = CargaHorariaUnidade
            Me._CodigoReferencia = CodigoReferencia
            Me._CodigoArea = CodigoArea
            Me._Area = Area
            Me._Referencial = Referencial
            Me._NivelQNQ = NivelQNQ
            Me._NivelQEQ = NivelQEQ
            Me._Componente = Componente
            Me._Sigla = Sigla
            Me._EmUso = EmUso
            Me._TemMatriculaAssociadaOuSumario = TemMatriculaAssociadaOuSumario
            Me._FKModuloCurricular = FKModuloCurricular
            Me._UfcdCriadaManualmente = UfcdCriadaManualmente
            Me._MatrizCurricularComHoras = MatrizCurricularComHoras
            Me._DoTipoUC = DoTipoUC
            Me._PontosCredito = PontosCredito
        End Sub


    End Class
End Namespace
