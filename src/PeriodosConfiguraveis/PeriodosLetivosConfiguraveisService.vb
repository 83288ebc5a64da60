Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports BriteRix.IdentOrmModel

Namespace PeriodosConfiguraveis

    ''' <summary>The configurable organisations of a school year into periods, kept in the identification database.</summary>
    Public Class PeriodosLetivosConfiguraveisService

        ''' <summary>The organisations of the school year, each with its periods in order of start.</summary>
        Public Shared Function GetByAnoLetivo(anoLetivo As Integer) As List(Of Organizacao)
            Dim result As New List(Of Organizacao)
            ' Only the year's organisations are read here; their periods come from the next query.
            Dim orgs As DataTable = SQL.Q(BdItem.ident, "SELECT Id, Designacao, AnoLetivo FROM " & DALIDENT.Tables.Organizacao & " WHERE AnoLetivo = @anoLetivo", SQL.Parameter("anoLetivo", anoLetivo))
            ' All periods of the year come in one query, sorted by Inicio, and are split per
            ' organisation below, so the database is not queried once per organisation.
            Dim periodos As DataTable = SQL.Q(BdItem.ident, "SELECT p.* FROM " & DALIDENT.Tables.OrganizacaoPeriodo & " p INNER JOIN " & DALIDENT.Tables.Organizacao & " o ON p.FK_Organizacao = o.Id WHERE o.AnoLetivo = @anoLetivo ORDER BY p.Inicio", SQL.Parameter("anoLetivo", anoLetivo))
            For Each o As DataRow In orgs.Rows
                Dim org As New Organizacao With {.Id = CInt(o("Id")), .Designacao = o.Try("Designacao", ""), .AnoLetivo = anoLetivo}
                ' The filter matches FK_Organizacao against the integer Id; an organisation with
                ' no period rows keeps its empty Periodos list.
                For Each p As DataRow In periodos.Select("FK_Organizacao = " & org.Id)
                    ' Each column is read through Try with a default (empty text, 1 Jan 1900,
                    ' False or 0), and Organizacao copies the owning organisation's Designacao.
                    org.Periodos.Add(New OrganizacaoPeriodo With {.Id = CInt(p("Id")), .Organizacao = org.Designacao, .Designacao = p.Try("Designacao", ""),
                        .DesignacaoExtensaIntercalarCurta = p.Try("DesignacaoExtensaIntercalarCurta", ""), .Inicio = p.Try("Inicio", New Date(1900, 1, 1)),
                        .Fim = p.Try("Fim", New Date(1900, 1, 1)), .Intercalar = p.Try("Intercalar", False), .Ativo = p.Try("Ativo", False),
                        .IdOrganizacaoPeriodoBase = p.Try("IdOrganizacaoPeriodoBase", 0)})
                Next
                result.Add(org)
            Next
            ' A year with no organisations gives an empty list.
            Return result
        End Function

    End Class

End Namespace
