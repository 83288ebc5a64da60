' Adds a nullable INT column FK_ProfessorSecretario to M_Turma through the base helper CriaCampo,
' passing "SubSonicProvider" first and 0 last. Run hands the work to MotherRun, and ChildRun holds
' only this call.
Imports GalmelioMais.Core

Friend Class Prof_2012619
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.619"

    Public Overrides Function Version() As String
        Return "2012.619"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 3, 17, 10, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        MyBase.CriaCampo("SubSonicProvider", "FK_ProfessorSecretario", "M_Turma", "INT NULL", 0)
    End Sub
End Class
