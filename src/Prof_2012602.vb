''' <summary>
''' Adds two VARCHAR(4000) columns, LinkCertificado and LinkDiploma, to M_Habilitacao through the
''' inherited CriaCampo. Run hands off to MotherRun, and ChildRun contains only these two calls.
''' </summary>
Friend Class Prof_2012602
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.602"

    Public Overrides Function Version() As String
        Version = "2012.602"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 6, 7, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Me.CriaCampo("SubSonicProvider", "LinkCertificado", "M_Habilitacao", "VARCHAR(4000)", Nothing)
        Me.CriaCampo("SubSonicProvider", "LinkDiploma", "M_Habilitacao", "VARCHAR(4000)", Nothing)
    End Sub

End Class
