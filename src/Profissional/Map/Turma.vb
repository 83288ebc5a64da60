' Persisted map, one per school year, from an imported class name to a class id, stored under
' "Turmas" plus the year.
Namespace Profissional.Map
Public Class Turma
    Inherits BdMapBase

    Dim anoL As Integer

    Public Sub New(anoLectivo As Integer)
        anoL = anoLectivo
        LoadData()
    End Sub

    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "Turmas" & anoL
        End Get
    End Property

    Public Function GetFor(turmaIn As String) As Integer
        Dim turmaOut As Integer = 0
        ' Unmapped names return 0; the stored text is converted back to Integer through the ByRef
        ' String parameter.
        TryGetFor(turmaIn, turmaOut)
        Return turmaOut
    End Function

    Public Sub SetCorrespondencia(turmaIn As String, turmaOut As Integer)
        Me.SetFor(turmaIn, turmaOut)
    End Sub

    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub

End Class
End Namespace
