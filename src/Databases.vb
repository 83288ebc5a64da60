''' <summary>
''' Groups five shared string fields, each holding its own name as its value, so code can refer to
''' provider keys through a field instead of a literal.
''' </summary>
Public Structure Databases
    Public x As Integer
    Public Shared SubSonicProviderGestRec As String = "SubSonicProviderGestRec"
    Public Shared SubSonicProviderImagens As String = "SubSonicProviderImagens"
    Public Shared SubSonicProvider As String = "SubSonicProvider"
    Public Shared SubSonicProviderMiretec As String = "SubSonicProviderMiretec"
    Public Shared SubSonicProviderIdentificacao As String = "SubSonicProviderIdentificacao"
End Structure
