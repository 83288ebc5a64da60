' Turns the per-year lesson-time table into a per-class one. When D_AnoLectivoTempoLectivo exists,
' it adds FK_TurmaSeAplicavel with default 0, then renames the table to
' D_AnoLectivoTempoLectivoTurma. It then copies each year's rows that have FK_TurmaSeAplicavel = 0
' once for every class of that year. Version and CreatedOn identify the update, Run hands the
' school key to the inherited MotherRun, and ChildRun holds the work. The rename has to come
' before the queries, because they only name the new table.
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DAL.UtilService

Class Prof_2012561
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.561"

    Public Overrides Function Version() As String
        Return "2012.561"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 10, 31, 9, 10, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' cria campo
        If VerificaExisteTabela("SubSonicProvider", "D_AnoLectivoTempoLectivo") Then
            CriaCampo("SubSonicProvider", "FK_TurmaSeAplicavel", "D_AnoLectivoTempoLectivo", "INT NULL", "0")
        End If
        AlteraNomeTabela("SubSonicProvider", "D_AnoLectivoTempoLectivo", "D_AnoLectivoTempoLectivoTurma")

        'agora corrigir os dados
        Dim sql As String = "SELECT D_AnoLectivo.Ano, D_AnoLectivoTempoLectivoTurma.FK_TurmaSeAplicavel, D_AnoLectivoTempoLectivoTurma.FK_AnoLectivo "
        sql += "FROM D_AnoLectivo INNER JOIN "
        sql += "D_AnoLectivoTempoLectivoTurma ON D_AnoLectivo.PK_AnoLectivo = D_AnoLectivoTempoLectivoTurma.FK_AnoLectivo "
        sql += "GROUP BY D_AnoLectivo.Ano, D_AnoLectivoTempoLectivoTurma.FK_TurmaSeAplicavel, D_AnoLectivoTempoLectivoTurma.FK_AnoLectivo "
        ' Only years above 0 and up to 2020 are migrated, and grouping leaves one row per year,
        ' class key and year record.
        sql += "HAVING (D_AnoLectivo.Ano > 0) AND (D_AnoLectivo.Ano <= 2020) "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)

        Dim anos = dt.Distinct("Ano").ToList
        ' turmaExistente starts with every class key already present, including 0, and grows as
        ' copies are made, so each class is copied at most once across all years.
        Dim turmaExistente = dt.Distinct("FK_TurmaSeAplicavel").ToList

        sql = "SELECT PK_Turma, AnoLectivo FROM M_Turma WHERE (AnoLectivo IN " & BuildIN(anos, "") & ")"
        Dim dtTurmas As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)

        ' Rows with key 0 are the year-wide templates. For example, if year record 7 for 2019 has
        ' classes 31 and 32 and 32 already has rows, only 31 gets copies of record 7's template
        ' rows.
        For Each row As DataRow In dt.Select("FK_TurmaSeAplicavel = 0")
            Dim ano = row.Try("Ano", 0)
            Dim fkAnoLect = row.Try("FK_AnoLectivo", 0)

            For Each rowTurma As DataRow In dtTurmas.Select("AnoLectivo = " & ano)
                Dim tur As Integer = rowTurma.Try("PK_Turma", 0)
                If turmaExistente.Contains(tur) Then Continue For
                sql = "INSERT INTO D_AnoLectivoTempoLectivoTurma (Fk_AnoLectivo, Tempo, HoraInicio, HoraTermo, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, Fk_TurmaSeAplicavel) "
                ' Each copy is stamped with _LogVersao as creator and modifier, so rows written by
                ' this update can be told apart from others.
                sql += "SELECT Fk_AnoLectivo, Tempo, HoraInicio, HoraTermo, GETDATE() AS CreatedOn, '" & _LogVersao & "' AS CreatedBy, GETDATE() AS ModifiedOn, '" & _LogVersao & "' AS ModifiedBy, " & tur & " AS Fk_TurmaSeAplicavel "
                sql += "FROM " & DAL.Tables.AnoLectivoTempoLectivoTurma & " "
                sql += "WHERE (Fk_TurmaSeAplicavel = 0) AND (Fk_AnoLectivo = " & fkAnoLect & ") "
                GalmelioMais.Core.SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)
                turmaExistente.Add(tur)
            Next
        Next
    End Sub
End Class
