' Persisted map, one per school year, from an imported "turma,disciplina" pair to a turn number,
' stored under "Turnos" plus the year.
Namespace Profissional.Map
Public Class Turno
    Inherits BdMapBase

    Dim anoL As Integer

    Public Sub New(anoLectivo As Integer)
        anoL = anoLectivo
        LoadData()
    End Sub

    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "Turnos" & anoL
        End Get

    End Property

    Public Function GetFor(turmaIn As String, disciplinaIn As String) As Integer
        Dim turnoOut As String = "0"
        Dim key = turmaIn & "," & disciplinaIn
        TryGetFor(key, turnoOut)
        ' A missing key keeps "0", so the result is 0; the String is converted to Integer on
        ' return.
        Return turnoOut
    End Function


    Public Sub SetCorrespondencia(turmaIn As String, disciplinaIn As String, turno As Integer)
        Dim key = turmaIn & "," & disciplinaIn
        ' The Integer turn is stored as its text, so 2 becomes "2".
        SetFor(key, turno)
    End Sub

    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub

End Class
End Namespace
