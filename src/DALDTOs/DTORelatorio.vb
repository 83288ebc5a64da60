' Holds one report configuration as five auto-implemented properties whose names begin with an
' underscore. The constructor assigns each from its matching parameter. Callers read and write
' those same underscore names, because the class has no other properties.
Namespace DALDTOs
Public Class DTORelatorio
    Public Shadows Property _PKConfiguracaoRelatorio As Integer
    Public Shadows Property _NomeRelatorio As String
    Public Shadows Property _NomeBarraImpressao As String
    Public Shadows Property _MostrarRelatorio As Boolean
    Public Shadows Property _Certificacao As String

    Public Sub New(PKConfiguracaoRelatorio As Integer, NomeRelatorio As String, NomeBarraImpressao As String, MostrarRelatorio As Boolean, Certificacao As String)
        _PKConfiguracaoRelatorio = PKConfiguracaoRelatorio
        _NomeRelatorio = NomeRelatorio
        _NomeBarraImpressao = NomeBarraImpressao
        _MostrarRelatorio = MostrarRelatorio
        _Certificacao = Certificacao
    End Sub


End Class
End Namespace
