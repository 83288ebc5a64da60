''' <summary>
''' Update step 2012.581 redefines one column through the inherited AlterarTamanhoCampoNaTabela. Run
''' hands the school key to the inherited MotherRun, and ChildRun, which holds the change, ignores
''' it. Version and CreatedOn give the step its fixed label and timestamp.
''' </summary>
Class Prof_2012581
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.581"

    Public Overrides Function Version() As String
        Return "2012.581"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 4, 26, 14, 50, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' NIF on D_Empresas becomes a nullable VARCHAR(50) through the main provider.
        AlterarTamanhoCampoNaTabela("SubsonicProvider", "D_Empresas", "NIF", "VARCHAR(50) NULL")
    End Sub

End Class
