' Adds a 'Coordenador Ensino Profissional' profile row to PerfilDaAplicacao unless a profile with
' that name is already there. The name check upper-cases both the stored Nome and the literal, so
' a stored copy in any casing counts as present and a rerun inserts nothing. The new row takes
' FK_Aplicacao from the GalmelioAlunos application's key. Each lookup that comes back empty ends
' the run before the INSERT.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012594
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.594"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.594"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 11, 17, 8, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Every read and write in this update goes through this app-setting connection string, not
        ' BdItem.SubSonicProvider.
        Dim connUtilizadores As String = System.Configuration.ConfigurationManager.AppSettings("ConexaoUtilizadores")

        Dim s As String = "SELECT PK_PerfilDaAplicacao "
        s = s & "FROM PerfilDaAplicacao "
        s = s & "WHERE ({ fn UCASE(Nome) } = '" & UCase("Coordenador Ensino Profissional") & "') "
        s = s & "GROUP BY PK_PerfilDaAplicacao "
        Dim dt As DataTable = SQL.Q(connUtilizadores, s, SQL.EmptyParam)

        If dt.Rows.Count > 0 Then
            Exit Sub
        End If

        s = "SELECT PK_Aplicacao FROM Aplicacao WHERE (Nome = 'GalmelioAlunos') GROUP BY PK_Aplicacao"
        Dim dt0 As DataTable = SQL.Q(connUtilizadores, s, SQL.EmptyParam)
        ' Without the GalmelioAlunos application, or when its key reads as 0, nothing is inserted,
        ' because the new profile needs FK_Aplicacao.
        If dt0.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim PK_Aplicacao As Integer = dt0.Rows(0).Try("PK_Aplicacao", 0)

        If PK_Aplicacao = 0 Then
            Exit Sub
        End If

        s = "INSERT INTO PerfilDaAplicacao (Nome, FK_Aplicacao) VALUES ('Coordenador Ensino Profissional', " & PK_Aplicacao & ")"
        SQL.X(connUtilizadores, s, SQL.EmptyParam)

    End Sub
End Class
