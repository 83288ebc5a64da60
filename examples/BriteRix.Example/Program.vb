Imports System.Configuration
Imports System.IO
Imports BriteRix.DAL

' The library's one short example: it does its callers' part (the databases, made from the schema
' through the SQL Server stand-in that the .config names) and prints what the library returns.
Module Program

    Sub Main()
        Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Directory.CreateDirectory(pasta)
        AppDomain.CurrentDomain.SetData("DataDirectory", pasta)
        For Each nome In {"SubSonicProvider", "SubSonicProviderIdentificacao", "SubSonicProviderImagens", "SubSonicProviderGestRec", "SubSonicProviderMiretec"}
            Dim entrada = ConfigurationManager.ConnectionStrings(nome)
            SqlServerStandIn.StandInDatabase.CreateFromScript(entrada.ConnectionString.Replace("|DataDirectory|", pasta), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema", nome & ".sql"))
            Console.WriteLine("database {0} made from its schema ({1})", nome, entrada.ProviderName)
        Next

        Dim tipo As New TipoAvaliacao()
        tipo.Pk_TipoAvaliacao = 1
        tipo.Designacao = "Avaliação interna"
        tipo.Save("exemplo")
        Console.WriteLine("saved TipoAvaliacao {0}; read back: {1}", tipo.Pk_TipoAvaliacao, New TipoAvaliacao(tipo.Pk_TipoAvaliacao).Designacao)

        For Each banda In Helpers.GetClassesNotas()
            Console.WriteLine("grade band {0}: {1} positive={2}", banda.Ordem, banda.Descricao(), banda.Positivas)
        Next
    End Sub

End Module
