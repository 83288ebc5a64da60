' Persisted map from an imported teacher code or tax number to a professor id, shared across years
' under "Professores". GetFor tries the stored mapping first. For numeric input it then looks up
' an active professor by NumeroContribuinte and stores any hit, so later calls skip the query.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data.DataTables

Namespace Profissional.Map
Public Class Professor
    Inherits BdMapBase

    Public Sub New()
        LoadData()
    End Sub


    Protected Overrides ReadOnly Property MasterKey As String
        Get
            Return "Professores"
        End Get

    End Property

    Const qProf As String = "select PK_Professor from d_Professor where Apagado = 0 and NumeroContribuinte = @NIF"

    Public Function GetFor(professorInOuNif As String) As Integer
        Dim professorOut As Integer = 0
        ' The Integer goes to a ByRef String slot, so it enters as "0" and the stored text is
        ' converted back.
        TryGetFor(professorInOuNif, professorOut)
        If professorOut > 0 Then Return professorOut
        If Not IsNumeric(professorInOuNif) Then Return professorOut
        professorOut = CalcularIdPeloNif(professorInOuNif)
        If professorOut > 0 Then Me.SetCorrespondencia(professorInOuNif, professorOut)
        Return professorOut
    End Function

    Public Sub SetCorrespondencia(professorInOuNif As String, professorOut As Integer)
        Me.SetFor(professorInOuNif, professorOut)
    End Sub

    Private Function CalcularIdPeloNif(nif As String) As Integer
        If nif = "0" Then Return 0

        ' Uses the SubSonicProviderIdentificacao connection, unlike the other maps; no matching
        ' row gives 0.
        Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, Professor.qProf, SQL.Parameter("NIF", nif))
        Return dt.FirstCell(Of Integer)(0)
    End Function

    Public Sub Snapshot(data As String)
        Me.TakeSnapshot(data)
    End Sub

    Public Sub LoadSnapshot(data As String)
        Me.UpdateToSnapshot(data)
    End Sub
End Class
End Namespace
