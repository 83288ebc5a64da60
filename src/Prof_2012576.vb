''' <summary>
''' Adds two nullable VARCHAR(50) columns, Niss and Sns, to D_EncarregadoEducacao through the
''' SubSonicProvider connection, with no default. Run passes the school key to the inherited
''' MotherRun, and Version and CreatedOn identify the update.
''' </summary>
Class Prof_2012576
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.576"

    Public Overrides Function Version() As String
        Return "2012.576"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 3, 2, 12, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "Niss", "D_EncarregadoEducacao", "VARCHAR(50) NULL", Nothing)
        CriaCampo("SubSonicProvider", "Sns", "D_EncarregadoEducacao", "VARCHAR(50) NULL", Nothing)
    End Sub
End Class
