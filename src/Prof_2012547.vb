' Database update step 2012.547 with two phases. First it renames six curriculum modules, logging
' each change to D_LogAlteracaoModulos before overwriting the designation in C_ModuloCurricular.
' Then it executes a batch of SQL read from an embedded text resource. _LogVersao is shared by the
' rename writes and by the batch, where it replaces a placeholder. The renames run before the
' batch.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012547
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Used as ModifiedBy and CreatedBy in the rename writes, and substituted into the embedded
    ''' batch.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.547"

    Public Overrides Function Version() As String
        Return "2012.547"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 8, 5, 13, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Delegates to the base class's MotherRun; the step's own work is in ChildRun.
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used; every statement targets the local database as a whole.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CorrigeModulo(1921, "A Terra no sistema solar")
        CorrigeModulo(1922, "Estrutura e dinâmica da geosfera")
        CorrigeModulo(1923, "Estrutura da bioesfera")
        CorrigeModulo(1924, "Mobilização de matéria e energia na biosfera")
        CorrigeModulo(1925, "Unidade e diversidade celular")
        CorrigeModulo(1926, "Regulação na biosfera")

        ' The resource text is loaded by name, so renaming the embedded file would break this
        ' step.
        Dim pgText As String = EmbeddedResourceLoader.LoadEmbeddedText("Atua_2012547.csv")
        ' Every occurrence of the VersaoAtualizacao placeholder becomes "Atualizacao 2012.547", so
        ' rows written by the batch carry the same author text as the renames.
        Dim cmd As String = pgText.Replace("VersaoAtualizacao", _LogVersao)
        ' The whole text is sent as one command with no parameters.
        SQL.X(BdItem.Local, cmd)
    End Sub

    ''' <summary>
    ''' Looks up modules by internal code and exits if none is found. It logs and renames only the
    ''' first row returned.
    ''' </summary>
    Private Sub CorrigeModulo(CodigoInterno As Integer, Descricao As String)
        Dim cmd As String = ""
        cmd = "SELECT PK_ModuloCurricular, Numero, Codigo, Designacao, AnoLetivoDeInicio, AnoLetivoDeTermo "
        cmd &= "FROM C_ModuloCurricular "
        cmd &= "WHERE (CodigoInterno = " & CodigoInterno & ")"
        Dim Dt As DataTable = SQL.Q(BdItem.Local, cmd)
        If Dt.Rows.Count = 0 Then Exit Sub
        For Each dr As DataRow In Dt.Rows
            Dim PkModulo As Integer = dr.Try("PK_ModuloCurricular", 0)
            Dim Numero As Integer = dr.Try("Numero", 0)
            Dim Codigo As String = dr.Try("Codigo", "")
            Dim DescricaoAt As String = dr.Try("Designacao", "")
            Dim AnoLetivoInicio As Integer = dr.Try("AnoLetivoDeInicio", 0)
            Dim AnoLetivoTermo As Integer = dr.Try("AnoLetivoDeTermo", 0)

            ' The old and new values differ only in designation, so the log records a rename.
            SaveLogModulo(PkModulo, Numero, Codigo, DescricaoAt,
                                AnoLetivoInicio, AnoLetivoTermo,
                                Numero, Codigo, Descricao,
                                AnoLetivoInicio, AnoLetivoTermo)


            ' Runs after the audit insert so that the log keeps the previous designation.
            cmd = "UPDATE C_ModuloCurricular SET "
            cmd &= "Designacao = @Descricao, ModifiedON = GETDATE(), ModifiedBy = @LogVersao "
            cmd &= "WHERE (PK_ModuloCurricular = " & PkModulo & ")"
            SQL.X(BdItem.Local, cmd, SQL.Parameter("Descricao", Descricao),
                                SQL.Parameter("LogVersao", _LogVersao))
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Writes one audit row. Apostrophes in either description are replaced by spaces before being
    ''' inlined, while the codes and author go in as parameters.
    ''' </summary>
    Private Sub SaveLogModulo(FKModulo As Integer,
                              NumeroAntigo As Integer, CodigoAntigo As String, DescricaoAntiga As String,
                              AnoLetivoInicioAntigo As Integer, AnoLetivoTermoAntigo As Integer,
                              NumeroNovo As Integer, CodigoNovo As String, DescricaoNova As String,
                              AnoLetivoInicioNovo As Integer, AnoLetivoTermoNovo As Integer)

        Dim Cmd As String = "INSERT INTO D_LogAlteracaoModulos "
        Cmd &= "(FK_Modulo, NumeroAntigo, CodigoAntigo, DescricaoAntiga, AnoLetivoInicioAntigo, AnoLetivoTermoAntigo, "
        Cmd &= "NumeroNovo, CodigoNovo, DescricaoNova, AnoLetivoInicioNovo, AnoLetivoTermoNovo, CreatedON, CreatedBy) "
        Cmd &= "VALUES (" & FKModulo & ", " & NumeroAntigo & ", @CodigoAntigo, '" &
                            Replace(DescricaoAntiga, "'", " ") & "', " &
                            AnoLetivoInicioAntigo & ", " &
                            AnoLetivoTermoAntigo & ", "
        Cmd &= NumeroNovo & ", @CodigoNovo, '" &
                            Replace(DescricaoNova, "'", " ") & "', " &
                            AnoLetivoInicioNovo & ", " &
                            AnoLetivoTermoNovo & ", GETDATE(), @LogVersao) "


        SQL.X(BdItem.Local, Cmd, SQL.Parameter("CodigoAntigo", CodigoAntigo),
                                SQL.Parameter("CodigoNovo", CodigoNovo),
                                SQL.Parameter("LogVersao", _LogVersao))
    End Sub
End Class
