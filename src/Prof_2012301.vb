' Schema update that widens four email columns to VARCHAR(500) NULL in I_IdentAluno and D_Escola.
' It then adds four nullable audit columns to D_EncarregadoEducacao. The steps sit in the ChildRun
' override, and Run hands the school key to the inherited MotherRun.
Imports InovarDal.DAL.SubSonic
Friend Class Prof_2012301
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Unlike CriaCampo, this call takes the table before the column. The three student email
        ' columns use the SubSonicProviderIdentificacao name, while D_Escola uses
        ' SubSonicProvider.
        AlterarTamanhoCampoNaTabela("SubSonicProviderIdentificacao", "I_IdentAluno", "EMAIL", "VARCHAR(500) NULL")
        AlterarTamanhoCampoNaTabela("SubSonicProviderIdentificacao", "I_IdentAluno", "EMAIL_Pai", "VARCHAR(500) NULL")
        AlterarTamanhoCampoNaTabela("SubSonicProviderIdentificacao", "I_IdentAluno", "EMAIL_Mae", "VARCHAR(500) NULL")
        AlterarTamanhoCampoNaTabela("SubSonicProvider", "D_Escola", "Email", "VARCHAR(500) NULL")

        CriaCampo("SubSonicProvider", "CreatedOn", "D_EncarregadoEducacao", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "CreatedBy", "D_EncarregadoEducacao", "VARCHAR(100) NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedOn", "D_EncarregadoEducacao", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedBy", "D_EncarregadoEducacao", "VARCHAR(100) NULL", Nothing)
    End Sub

    Public Overrides Function Version() As String
        Return "2012.301"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 9, 30, 16, 15, 0)
        End Get
    End Property

    Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
