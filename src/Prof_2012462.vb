' Adds six nullable columns to the D_EncarregadoEducacao table as schema update 2012.462. Run
' passes the school key to the inherited MotherRun. ChildRun holds this version's own work: one
' CriaCampo call per column, each naming the SubSonicProvider provider.
Imports Componentes
Imports GalmelioDal
Imports SubSonic

Friend Class Prof_2012462
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    Private _logVersao As String = "Atualização 2012.462"

    Public Overrides Function Version() As String
        Return "2012.462"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            ' Returns a fixed timestamp, so every read gives the same value.
            Return New DateTime(2018, 9, 3, 11, 40, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Each column is declared NULL, so existing rows need no value for it.
        CriaCampo("SubSonicProvider", "FK_Provincia", "D_EncarregadoEducacao", "INT NULL", Nothing)
        CriaCampo("SubSonicProvider", "FK_Municipio", "D_EncarregadoEducacao", "INT NULL", Nothing)
        CriaCampo("SubSonicProvider", "FK_Comuna", "D_EncarregadoEducacao", "INT NULL", Nothing)
        CriaCampo("SubSonicProvider", "Residencia2", "D_EncarregadoEducacao", "VARCHAR(255) NULL", Nothing)
        CriaCampo("SubSonicProvider", "DocIdent", "D_EncarregadoEducacao", "VARCHAR(32) NULL", Nothing)
        CriaCampo("SubSonicProvider", "DataNascimento", "D_EncarregadoEducacao", "DATETIME NULL", Nothing)
    End Sub

End Class
