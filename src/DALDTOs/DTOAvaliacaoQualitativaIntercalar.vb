' Carries one qualitative evaluation line of an interim synthesis: a description, four Boolean
' answer flags and, beside each flag, an integer key. The constructor copies every argument
' straight into the matching public property with no checks, and every property stays writable
' afterwards.
Namespace DALDTOs
    Public Class DTOAvaliacaoQualitativaIntercalar

        Public Property _PKEquipaPedagogicaSinteseAvaliacao As Integer
        Public Property _FKAvaliacaoQualitativa As Integer
        Public Property _Descricao As String
        ''' <summary>
        ''' The four flags are separate Booleans. Nothing here keeps them mutually exclusive, so any
        ''' mix can be stored, including all False.
        ''' </summary>
        Public Property _NaoRevela As Boolean
        Public Property _RevelaPorVezes As Boolean
        Public Property _Revela As Boolean
        Public Property _NaoObservado As Boolean

        ''' <summary>
        ''' Each key pairs with the flag of the same suffix above; for example, _FKRevela goes with
        ''' _Revela.
        ''' </summary>
        Public Property _FKNaoRevela As Integer
        Public Property _FKRevelaPorVezes As Integer
        Public Property _FKRevela As Integer
        Public Property _FKNaoObservado As Integer

        Public Sub New(PKEquipaPedagogicaSinteseAvaliacao As Integer, _
                       FKAvaliacaoQualitativa As Integer, _
                       Parametro As String, _
                       TipoNaoRevela As Boolean, _
                       TipoRevelaPorVezes As Boolean, _
                       TipoRevela As Boolean, _
                       TipoNaoObservado As Boolean, _
                       FKNaoRevela As Integer, _
                       FKRevelaPorVezes As Integer, _
                       FKRevela As Integer, _
                       FKNaoObservado As Integer)

            Me._PKEquipaPedagogicaSinteseAvaliacao = PKEquipaPedagogicaSinteseAvaliacao
            Me._FKAvaliacaoQualitativa = FKAvaliacaoQualitativa
            ' The Parametro argument is what becomes the description.
            Me._Descricao = Parametro
            Me._NaoRevela = TipoNaoRevela
            Me._RevelaPorVezes = TipoRevelaPorVezes
            Me._Revela = TipoRevela
            Me._NaoObservado = TipoNaoObservado

            Me._FKNaoRevela = FKNaoRevela
            Me._FKRevelaPorVezes = FKRevelaPorVezes
            Me._FKRevela = FKRevela
            Me._FKNaoObservado = FKNaoObservado
        End Sub
    End Class
End Namespace
