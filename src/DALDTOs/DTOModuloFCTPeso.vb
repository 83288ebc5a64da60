' Carries one record made of three per-year curricular-offer keys, three per-year module keys,
' three per-year FCT weights, a UFCD weight and the _UsaConfiguracaoPorPeso flag. Every value
' arrives through the single constructor, which copies its twelve arguments in order into public
' auto-properties. Nothing is checked or derived, so the weights and keys are consistent only if
' the caller passes them that way.
Namespace DALDTOs
Public Class DTOModuloFCTPeso
    ''' <summary>
    ''' These auto-properties have a leading underscore in their public names, so callers read and
    ''' write them as _PKModuloFCTPeso, _PesoUFCD and so on.
    ''' </summary>
    Public Property _PKModuloFCTPeso As Integer
    Public Property _FKOfertaCurricularAno1 As Integer
    Public Property _FKOfertaCurricularAno2 As Integer
    Public Property _FKOfertaCurricularAno3 As Integer
    Public Property _FKModuloAno1 As Integer
    Public Property _FKModuloAno2 As Integer
    Public Property _FKModuloAno3 As Integer
    Public Property _PesoFCTAno1 As Double
    Public Property _PesoFCTAno2 As Double
    Public Property _PesoFCTAno3 As Double
    Public Property _PesoUFCD As Double
    Public Property _UsaConfiguracaoPorPeso As Boolean

    ''' <summary>
    ''' Arguments map by position. The Ano1, Ano2 and Ano3 parameters share a type within each
    ''' group, so swapping two of them compiles and stores a value under the wrong year. Declaring
    ''' this constructor removes the implicit parameterless one.
    ''' </summary>
    Public Sub New(PKModuloFCTPeso As Integer, _
                    FKOfertaCurricularAno1 As Integer, _
                    FKOfertaCurricularAno2 As Integer, _
                    FKOfertaCurricularAno3 As Integer, _
                    FKModuloAno1 As Integer, _
                    FKModuloAno2 As Integer, _
                    FKModuloAno3 As Integer, _
                    PesoFCTAno1 As Double, _
                    PesoFCTAno2 As Double, _
                    PesoFCTAno3 As Double, _
                    PesoUFCD As Double, _
                    UsaConfiguracaoPorPeso As Boolean)

        Me._PKModuloFCTPeso = PKModuloFCTPeso
        Me._FKOfertaCurricularAno1 = FKOfertaCurricularAno1
        Me._FKOfertaCurricularAno2 = FKOfertaCurricularAno2
        Me._FKOfertaCurricularAno3 = FKOfertaCurricularAno3
        Me._FKModuloAno1 = FKModuloAno1
        Me._FKModuloAno2 = FKModuloAno2
        Me._FKModuloAno3 = FKModuloAno3
        Me._PesoFCTAno1 = PesoFCTAno1
        Me._PesoFCTAno2 = PesoFCTAno2
        Me._PesoFCTAno3 = PesoFCTAno3
        Me._PesoUFCD = PesoUFCD
        Me._UsaConfiguracaoPorPeso = UsaConfiguracaoPorPeso
    End Sub

End Class

End Namespace
