' Prepares two tables on the "SubSonicProviderIdentificacao" connection, then runs
' AtualizacaoAccoesDisciplinares. Each table is created only when VerificaExisteTabela reports it
' missing. The type table is seeded with five names when it is created.
Imports GalmelioMais.Core.SQL

Class Prof_2012328
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)
        'Destinatarios de notificacao da acção

        If Not VerificaExisteTabela("SubSonicProviderIdentificacao", "R_TipoRegisto") Then

            'tabela de tipos de regitos de avaliação
            Dim sql_Tabela As String = "CREATE TABLE [dbo].[R_TipoRegisto] (PK_TipoRegisto INT IDENTITY PRIMARY KEY, Designacao VARCHAR(255) NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL)"
            X(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, sql_Tabela, EmptyParam)

            'tipos de regitos de avaliação
            Dim sql_Valores As String = "INSERT INTO R_TipoRegisto (Designacao, CreatedOn, CreatedBy) VALUES ('{0}', GETDATE(), 'GALMELIO +'); "
            ' The template ends in "; ", so joining five formatted copies produces one batch of
            ' five INSERT statements. They are sent in a single call and inserted in the listed
            ' order.
            sql_Valores = String.Format(sql_Valores, "Presencial") & String.Format(sql_Valores, "Telefónico") & String.Format(sql_Valores, "SMS") & String.Format(sql_Valores, "Email") & String.Format(sql_Valores, "Oficio")
            X(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, sql_Valores, EmptyParam)
        End If

        If Not VerificaExisteTabela("SubSonicProviderIdentificacao", "R_RegistoDirectorTurma") Then
            'tabela de registos de avaliação
            Dim sql_Tabela As String = "CREATE TABLE [dbo].[R_RegistoDirectorTurma] (PK_RegistoDirectorTurma INT IDENTITY PRIMARY KEY, Data DATETIME NULL, FK_TipoRegisto INT NULL, Registo TEXT NULL, FK_Matricula INT NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL, Destinatarios VARCHAR(255) NULL)"
            X(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, sql_Tabela, EmptyParam)
        Else
            ' A newly created table already includes Destinatarios in its CREATE statement. So
            ' only an existing table is sent to CriaCampo for that column.
            CriaCampo("Destinatarios", "R_RegistoDirectorTurma", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
        End If

        Dim AtualizacaoAD As New AtualizacaoAccoesDisciplinares
        ' This runs on every call, whether or not either table was just created.
        AtualizacaoAD.Run(True)

    End Sub

    Public Overrides Function Version() As String
        Return "2012.328"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 7, 25, 12, 20, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
