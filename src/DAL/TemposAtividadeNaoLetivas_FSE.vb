' Simple holder pairing an Int32 _NIFDocente with its _TotalTempos count, both filled by the one
' constructor.
Namespace DAL
Public Class TemposAtividadeNaoLetivas_FSE
    Public Property _NIFDocente As Int32

    Public Property _TotalTempos As Int32

    Public Sub New(NIFDocente As Int32, TotalTempos As Int32)
        Me._NIFDocente = NIFDocente
        Me._TotalTempos = TotalTempos
    End Sub
End Class
End Namespace
