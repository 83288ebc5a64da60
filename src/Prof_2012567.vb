''' <summary>
''' Adds a nullable VARCHAR(10) column named Numero to both M_ActasDireccaoCurso and
''' M_EquipaPedagogicaActas through the SubSonicProvider connection, with no default. Run hands the
''' school key to the inherited MotherRun.
''' </summary>
Class Prof_2012567
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.567"

    Public Overrides Function Version() As String
        Return "2012.567"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 11, 16, 18, 13, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "Numero", "M_ActasDireccaoCurso", "VARCHAR(10) NULL", Nothing)
        CriaCampo("SubSonicProvider", "Numero", "M_EquipaPedagogicaActas", "VARCHAR(10) NULL", Nothing)
    End Sub
End Class
