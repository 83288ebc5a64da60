' Declares the database update step 2012.491, with Version returning that number and CreatedOn
' returning a fixed timestamp. Run hands the school key to the inherited MotherRun. ChildRun makes
' four CriaCampo calls against M_OfertaTurno, naming the columns CreatedOn, CreatedBy, ModifiedOn
' and ModifiedBy.
Imports Componentes.InovarMais
Friend Class Prof_2012491
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.491"

#Region "Public Methods"

    Public Overrides Function Version() As String
        Return "2012.491"
    End Function

#End Region

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 1, 9, 15, 58, 0)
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
        CriaCampo("SubSonicProvider", "CreatedOn",
                  "M_OfertaTurno",
                  "DATETIME NULL",
                  Nothing)

        ' The By columns are typed VARCHAR(100) NULL and the On columns DATETIME NULL. Every call
        ' here passes Nothing as its last argument, while step 2012.490 passes an empty-string SQL
        ' literal for its text columns.
        CriaCampo("SubSonicProvider", "CreatedBy",
                  "M_OfertaTurno",
                  "VARCHAR(100) NULL",
                  Nothing)

        CriaCampo("SubSonicProvider", "ModifiedOn",
                  "M_OfertaTurno",
                  "DATETIME NULL",
                  Nothing)

        CriaCampo("SubSonicProvider", "ModifiedBy",
                  "M_OfertaTurno",
                  "VARCHAR(100) NULL",
                  Nothing)

        '* ======================
        '*  FIM
        '* ======================

    End Sub

#End Region

End Class
