''' <summary>
''' Adds the nullable INT column AulaComParteAssincrona to p_professorsumario through the
''' SubSonicProvider connection, with no default. Run passes the school key to the inherited
''' MotherRun.
''' </summary>
Class Prof_2012577
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.577"

    Public Overrides Function Version() As String
        Return "2012.577"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 3, 3, 12, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "AulaComParteAssincrona", "p_professorsumario", "INT NULL", Nothing)
    End Sub
End Class
