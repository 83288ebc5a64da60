' Declares the database update step 2012.490, which reports its number through Version and a fixed
' creation timestamp through CreatedOn. Run passes the school key to the inherited MotherRun.
' ChildRun makes two CriaCampo calls, each naming a NomeSala column of type VARCHAR(100) NULL, one
' for M_ActasDireccaoCurso and one for M_EquipaPedagogicaActas.
Imports Componentes.InovarMais
Friend Class Prof_2012490
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.490"

#Region "Public Methods"

    Public Overrides Function Version() As String
        Return "2012.490"
    End Function

#End Region

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' The timestamp is a constant, so every call to CreatedOn returns the same value.
            Return New DateTime(2019, 1, 4, 10, 22, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#Region "Tabelas"

    ''' <summary>
    ''' Adicionar Info Extra
    ''' </summary>
    ''' <param name="pkEscola">PARA ONDE VAMOS</param>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        'Inovar.ProTopo
        CriaCampo("SubSonicProvider", "NomeSala",
                  "M_ActasDireccaoCurso",
                  "VARCHAR(100) NULL",
                  "''")

        '* ======================
        '*  FIM
        '* ======================

        'inovardal equipapedagogica
        CriaCampo("SubSonicProvider", "NomeSala",
         "M_EquipaPedagogicaActas",
         "VARCHAR(100) NULL",
         "''")

    End Sub

#End Region

End Class
