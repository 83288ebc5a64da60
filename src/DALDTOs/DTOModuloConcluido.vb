' Carries three Int32 keys that stay zero until a caller assigns them.
Namespace DALDTOs
Public Class DTOModuloConcluido
    Public Property Pk_ModuloConcluido As Int32
    Public Property FK_Modulo As Int32
    Public Property FK_DistribuicaoModulo As Int32
    Public Sub New()

    End Sub
End Class
End Namespace
