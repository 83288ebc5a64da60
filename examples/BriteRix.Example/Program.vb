Imports System.Configuration
Imports System.IO
Imports BriteRix.DAL

' The library's one short example: it does its callers' part (the databases, made from the schema
' through the SQL Server stand-in that the .config names) and prints what the library returns.
Module Program

    ''' <summary>
    ''' Makes the data folder under the program's base directory and registers it as DataDirectory,
    ''' so connection strings that use the |DataDirectory| token resolve into that folder.
    ''' </summary>
    Sub Main()
        Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Directory.CreateDirectory(pasta)
        AppDomain.CurrentDomain.SetData("DataDirectory", pasta)
        For Each nome In {"SubSonicProvider", "SubSonicProviderIdentificacao", "SubSonicProviderImagens", "SubSonicProviderGestRec", "SubSonicProviderMiretec", "Utilizadores"}
            Dim entrada = ConfigurationManager.ConnectionStrings(nome)
            ' Each named connection string must exist in the .config, because entrada is used
            ' without a check. Its |DataDirectory| token is replaced with the folder explicitly,
            ' and its script is Schema\<name>.sql.
            SqlServerStandIn.StandInDatabase.CreateFromScript(entrada.ConnectionString.Replace("|DataDirectory|", pasta), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema", nome & ".sql"))
            Console.WriteLine("database {0} made from its schema ({1})", nome, entrada.ProviderName)
        Next

        ' Runs the web updates on the freshly made databases. Each returned error is trimmed and
        ' printed on its own indented line, and an empty list prints only the count 0.
        Dim erros = New ActualizacaoService().FazActualizacoesWeb(1, "2026.001", "")
        Console.WriteLine("brought up to date: {0} error(s){1}", erros.Count, String.Concat(erros.Select(Function(e) vbLf & "  " & e.Trim())))
        Console.WriteLine("version recorded: {0}", New ActualizacaoService().DaVersaoBaseDadosWeb(1))

        Dim ano As New AnoLectivo()
        ano.Ano = 2026
        ano.AnoLectivoX = "2026/2027"
        ano.Save("exemplo")
        ' The key is read after Save and used to load a second AnoLectivo, so the printed text
        ' comes from the stored row.
        Console.WriteLine("saved AnoLectivo {0}; read back: {1}", ano.Pk_AnoLectivo, New AnoLectivo(ano.Pk_AnoLectivo).AnoLectivoX)

        For Each banda In Helpers.GetClassesNotas()
            Console.WriteLine("grade band {0}: {1} positive={2}", banda.Ordem, banda.Descricao(), banda.Positivas)
        Next
    End Sub

End Module
