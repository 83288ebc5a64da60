' Persisted map, one per school year, from an imported room name to a room id, stored under
' "Salas" plus the year.
Namespace Profissional.Map
Public Class Sala
    Inherits BdMapBase

    Dim anoL As Integer

    Public Sub New(anoLectivo As Integer)
        anoL = anoLectivo
        LoadData()
    End Sub



    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "Salas" & anoL
        End Get

    End Property

    

    Public Function GetFor(salaIn As String) As Integer
        Dim salaOut As Integer = 0
        ' Unmapped rooms return 0; the stored text is converted back to Integer through the ByRef
        ' String parameter.
        TryGetFor(salaIn, salaOut)
        Return salaOut
    End Function

    Public Sub SetCorrespondencia(salaIn As String, salaOut As Integer)
        Me.SetFor(salaIn, salaOut)
    End Sub
    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub
End Class
End Namespace
