' The library's one short example: it does its callers' part and no more, then prints what the library returns.
Module Program

    Sub Main()
        Console.WriteLine("BriteRix example")
        For Each entrada As System.Configuration.ConnectionStringSettings In System.Configuration.ConfigurationManager.ConnectionStrings
            If entrada.Name.StartsWith("SubSonicProvider") Then Console.WriteLine("database {0}: {1}", entrada.Name, entrada.ProviderName)
        Next
        For Each banda In Helpers.GetClassesNotas()
            Console.WriteLine("grade band {0}: {1} positive={2}", banda.Ordem, banda.Descricao(), banda.Positivas)
        Next
    End Sub

End Module
