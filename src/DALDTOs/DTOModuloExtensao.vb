' Holds one row of six values, which the single constructor copies into public settable properties
' named like its parameters with a leading underscore; nothing is derived or validated.
Namespace DALDTOs
Public Class DTOModuloExtensao

#Region "Propriedades"
    Public Property _PKModuloExtensao As Integer
    Public Property _FKModuloCurricular As Integer
    Public Property _CodigoModulo As String
    Public Property _NomeModulo As String
    Public Property _NumeroOrdem As Integer
    Public Property _AnoLetivoInicio As Integer
#End Region

#Region "Construtores..."
    ''' <summary>
    ''' Arguments are positional, so swapping two Integer or two String arguments still compiles.
    ''' </summary>
    Public Sub New(PKModuloExtensao As Integer, FKModuloCurricular As Integer, CodigoModulo As String, NomeModulo As String, NumeroOrdem As Integer, AnoLetivoInicio As Integer)
        _PKModuloExtensao = PKModuloExtensao
        _FKModuloCurricular = FKModuloCurricular
        _CodigoModulo = CodigoModulo
        _NomeModulo = NomeModulo
        _NumeroOrdem = NumeroOrdem
        _AnoLetivoInicio = AnoLetivoInicio
    End Sub
#End Region

End Class
End Namespace
