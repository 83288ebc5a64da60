' Renames curriculum modules as database update step 2012.546. ChildRun calls CorrigeModulo once
' per internal code with the new designation. CorrigeModulo looks up the matching
' C_ModuloCurricular row and has SaveLogModulo write an audit row to D_LogAlteracaoModulos. Only
' after that does it overwrite the designation. The _LogVersao field is shared by both writes, so
' the audit row and the modified row carry the same author text.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012546
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Written into ModifiedBy of the updated module and CreatedBy of the audit row, so every
    ''' change made here can be matched to this step.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.546"

    ''' <summary>
    ''' Same identifier that appears inside _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.546"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 8, 5, 9, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Only forwards the school key to the base class's MotherRun; the module work itself lives
        ' in ChildRun.
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used: every rename applies to the whole local C_ModuloCurricular table, and
    ''' each call is independent, so an unknown code just does nothing.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CorrigeModulo(5001, "O espaço de língua Alemã na atualidade")
        CorrigeModulo(5002, "Vida profissional")
        CorrigeModulo(5003, "Vida pessoal e afetiva")

        CorrigeModulo(5004, "Famílias de hoje")
        CorrigeModulo(5005, "A internet como recurso ao serviço da aprendizagem")
        CorrigeModulo(5006, "Consumo e gastos pessoais")
        CorrigeModulo(5007, "Atividades culturais e desportivas")
        CorrigeModulo(5008, "Proteção ambiental")
        CorrigeModulo(5009, "Os média e as TIC no mundo profissional")
        CorrigeModulo(5010, "Aprender a aprender")
        CorrigeModulo(5011, "Pessoas e relações")
        CorrigeModulo(5012, "Juventude e cidadania")
        CorrigeModulo(5013, "Saúde e cuidados corporais")
        CorrigeModulo(5014, "Serviços e consumo")
        CorrigeModulo(5015, "Tempo de lazer")

        CorrigeModulo(5017, "O Mundo do trabalho")
        CorrigeModulo(5018, "Língua e cultura")

        CorrigeModulo(5622, "Portugal - Espaços internos e externos")
        CorrigeModulo(6425, "O turismo no mundo atual")
        CorrigeModulo(36, "A economia e o problema económico")

        CorrigeModulo(6404, "O ser humano no sistema Terra")

        CorrigeModulo(6439, "Gestão de base de dados")

    End Sub

    ''' <summary>
    ''' Handles at most one row per internal code: an empty result exits at once, and the loop exits
    ''' after its first row. For example, if code 5001 matched two rows, only the first one returned
    ''' would be logged and renamed.
    ''' </summary>
    Private Sub CorrigeModulo(CodigoInterno As Integer, Descricao As String)
        Dim cmd As String = ""
        cmd = "SELECT PK_ModuloCurricular, Numero, Codigo, Designacao, AnoLetivoDeInicio, AnoLetivoDeTermo "
        cmd &= "FROM C_ModuloCurricular "
        ' CodigoInterno is an Integer, so the concatenated filter contains only digits.
        cmd &= "WHERE (CodigoInterno = " & CodigoInterno & ")"
        Dim Dt As DataTable = SQL.Q(BdItem.Local, cmd)
        If Dt.Rows.Count = 0 Then Exit Sub
        For Each dr As DataRow In Dt.Rows
            ' Each read passes 0 or an empty string as its fallback argument, so the audit row is
            ' built from those values when a column gives none.
            Dim PkModulo As Integer = dr.Try("PK_ModuloCurricular", 0)
            Dim Numero As Integer = dr.Try("Numero", 0)
            Dim Codigo As String = dr.Try("Codigo", "")
            Dim DescricaoAt As String = dr.Try("Designacao", "")
            Dim AnoLetivoInicio As Integer = dr.Try("AnoLetivoDeInicio", 0)
            Dim AnoLetivoTermo As Integer = dr.Try("AnoLetivoDeTermo", 0)

            ' Number, code and school years are passed as both old and new values, so the audit
            ' row records a change of designation only.
            SaveLogModulo(PkModulo, Numero, Codigo, DescricaoAt,
                                AnoLetivoInicio, AnoLetivoTermo,
                                Numero, Codigo, Descricao,
                                AnoLetivoInicio, AnoLetivoTermo)


            ' Runs after the audit insert so that the log still captures the designation as it
            ' was. The new text goes in as a parameter, while the key is concatenated as an
            ' integer.
            cmd = "UPDATE C_ModuloCurricular SET "
            cmd &= "Designacao = @Descricao, ModifiedON = GETDATE(), ModifiedBy = @LogVersao "
            cmd &= "WHERE (PK_ModuloCurricular = " & PkModulo & ")"
            SQL.X(BdItem.Local, cmd, SQL.Parameter("Descricao", Descricao),
                                SQL.Parameter("LogVersao", _LogVersao))
            ' Stops after the first matching row, as described for CorrigeModulo.
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Inserts one audit row holding the old and new values. Numbers are concatenated, the two
    ''' codes and the author are parameters, and the CreatedON timestamp comes from the server.
    ''' </summary>
    Private Sub SaveLogModulo(FKModulo As Integer,
                              NumeroAntigo As Integer, CodigoAntigo As String, DescricaoAntiga As String,
                              AnoLetivoInicioAntigo As Integer, AnoLetivoTermoAntigo As Integer,
                              NumeroNovo As Integer, CodigoNovo As String, DescricaoNova As String,
                              AnoLetivoInicioNovo As Integer, AnoLetivoTermoNovo As Integer)

        Dim Cmd As String = "INSERT INTO D_LogAlteracaoModulos "
        Cmd &= "(FK_Modulo, NumeroAntigo, CodigoAntigo, DescricaoAntiga, AnoLetivoInicioAntigo, AnoLetivoTermoAntigo, "
        Cmd &= "NumeroNovo, CodigoNovo, DescricaoNova, AnoLetivoInicioNovo, AnoLetivoTermoNovo, CreatedON, CreatedBy) "
        ' Descriptions are inlined inside single quotes with each apostrophe replaced by a space,
        ' so "d'água" would be stored as "d água".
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
