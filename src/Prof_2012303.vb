' Adds a nullable VARCHAR(255) Certificacao column to D_ConfiguracaoImpressaoRelatorio on the
' SubSonicProvider connection, as the update step reporting version 2012.303, with Run passing
' pkEscola on to the inherited MotherRun.
Imports GalmelioMais.Core

Class Prof_2012303
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "Certificacao", "D_ConfiguracaoImpressaoRelatorio", "VARCHAR(255) NULL", "''")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.303"
    End Function

    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2015, 10, 15, 14, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
