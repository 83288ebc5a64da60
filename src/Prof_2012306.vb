' Adds three long text columns to P_ProfessorSinteses, one per period, and two columns to
' D_Configuracao. Each is added through CriaCampo, which is given a provider name, a column name,
' a table, an SQL type and a default.
Imports SubSonic

Friend Class Prof_2012306
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region " Implementação do IUpdateBD "
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.306: * Criação de campos para Observações das Sínteses dos Professores para as reuniões de Conselho de Turma (SuBSonic Provider)
        ' ***************************************************************************************************************************************************************

        'Sinteses
        CriaCampo("SubsonicProvider", "Observacoes1Periodo", "P_ProfessorSinteses", "VARCHAR(5000) NULL", "''")
        CriaCampo("SubsonicProvider", "Observacoes2Periodo", "P_ProfessorSinteses", "VARCHAR(5000) NULL", "''")
        CriaCampo("SubsonicProvider", "Observacoes3Periodo", "P_ProfessorSinteses", "VARCHAR(5000) NULL", "''")

        'Configuracao Para Reports
        CriaCampo("SubsonicProvider", "TextoInicialCertidaoHabilitacoes", "D_Configuracao", "VARCHAR(255) NULL", "'" & vbTab & "Para os devidos efeitos e a pedido do interessado, certifica-se que'")

        ' For the BIT column the default is passed as the integer 1 rather than as a quoted
        ' string.
        CriaCampo("SubsonicProvider", "DCMexeAreaAdministrativa", "D_Configuracao", "BIT NULL", 1)

    End Sub

    Public Overrides Function Version() As String
        Return "2012.306"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 12, 3, 11, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


#End Region

End Class
