' Holds one time block: its own identifier, the identifier of its block, and its date, start time
' and end time, all stored as strings.
Imports Microsoft.VisualBasic
Namespace DALDTOs
Public Class DTOBlocoTempo
    Public Property IDBlocoTempo As Integer
    Public Property IDBloco As Integer
    Public Property [Data] As String
    Public Property HoraInicio As String
    Public Property HoraFim As String

    Public Sub New(ByVal idBlocoTempo As Integer,
                   ByVal idBloco As Integer,
                   ByVal data As String,
                   ByVal horaInicio As String,
                   ByVal horaFim As String)
        ' Me. is required because each parameter differs from its property only in case, and VB
        ' names ignore case, so the bare name would mean the parameter.
        Me.IDBlocoTempo = idBlocoTempo
        Me.IDBloco = idBloco
        Me.Data = data
        Me.HoraInicio = horaInicio
        Me.HoraFim = horaFim
    End Sub
End Class
End Namespace
