' Persisted map, one per school year, from an imported "turma,disciplina" pair to a discipline id,
' stored through BdMapBase under "Disciplinas" plus the year.
Namespace Profissional.Map
Public Class Disciplina
    Inherits BdMapBase
    Dim anoL As Integer

    Public Sub New(anoLectivo As Integer)
        anoL = anoLectivo
        LoadData()
    End Sub

    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "Disciplinas" & anoL
        End Get
    End Property
    Public Function GetFor(turmaIn As String, disciplinaIn As String) As Integer
        Dim disciplinaOut As Integer = 0
        Dim key = turmaIn & "," & disciplinaIn
        ' The Integer goes to a ByRef String, so it enters as "0" and the stored text is converted
        ' back; no mapping returns 0. "10A" and "MAT" give the key "10A,MAT".
        TryGetFor(key, disciplinaOut)
        Return disciplinaOut
    End Function
    Public Sub SetCorrespondencia(turmaIn As String, disciplinaIn As String, disciplinaOut As Integer)
        Dim key = turmaIn & "," & disciplinaIn
        SetFor(key, disciplinaOut)
    End Sub

    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub

End Class
End Namespace
