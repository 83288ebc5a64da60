''' <summary>
''' Adds two nullable BIT columns, Publicar and Bloquear, to D_SinteseIntercalarMomento through the
''' SubSonicProvider connection, with no default and one CriaCampo call each. Run passes the school
''' key to the inherited MotherRun.
''' </summary>
Class Prof_2012571
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.571"

    Public Overrides Function Version() As String
        Return "2012.571"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 12, 7, 9, 45, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "Publicar", "D_SinteseIntercalarMomento", "BIT NULL", Nothing)
        CriaCampo("SubSonicProvider", "Bloquear", "D_SinteseIntercalarMomento", "BIT NULL", Nothing)
    End Sub

End Class
