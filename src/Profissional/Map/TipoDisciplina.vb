' Persisted map, one per school year, from an imported "turma,disciplina" pair to a discipline
' type, stored under "TiposDisciplinas" plus the year.
Namespace Profissional.Map
Public Class TipoDisciplina
    Inherits BdMapBase

    Dim anoL As Integer

    Public Sub New(anoLectivo As Integer)
        anoL = anoLectivo
        LoadData()
    End Sub

    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "TiposDisciplinas" & anoL
        End Get

    End Property

    Public Function GetFor(turmaIn As String, disciplinaIn As String) As Integer
        Dim tipoDisciplinaOut As String = "0"
        Dim key = turmaIn & "," & disciplinaIn
        TryGetFor(key, tipoDisciplinaOut)
        ' The default "0" survives a missing key; the String result is converted to Integer on
        ' return, so a stored non-numeric value throws here.
        Return tipoDisciplinaOut
    End Function


    Public Sub SetCorrespondencia(turmaIn As String, disciplinaIn As String, tipo As Integer)
        Dim key = turmaIn & "," & disciplinaIn
        SetFor(key, tipo)
    End Sub


    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub

End Class
End Namespace
