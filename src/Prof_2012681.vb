' Closes three old modules by setting their final school year to 2019, and adds the module with
' internal code 6410 to every discipline-641 matrix that holds one of them. ChildRun looks up the
' new module once and exits when it is missing, so in that case no old module is closed. For each
' old code, TrataDisciplina_Quimica first calls DesativaModulo. It then still finds the matrices
' through the old code, because closing a module changes only its end year and not its matrix
' links. DesativaModulo writes the audit row through SaveLogModulo before its UPDATE.
Imports System.Linq
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Strings
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Modelo.Ficheiros

Imports InovarMais.ENTITIES
Imports System.Data.SqlClient
Imports UpdatesProfissional
Imports GalmelioMais.Core.Modelo.TipoDadosEnum

Friend Class Prof_2012681
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.681"

    Public Overrides Function Version() As String
        Return "2012.681"
    End Function


    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2025, 12, 29, 17, 15, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run


        MotherRun(pkEscola)


    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim PKModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6410)
        ' Exiting here, before any deactivation, leaves the old modules open when their
        ' replacement does not exist.
        If PKModulo1 = 0 Then Exit Sub

        ' Each call passes the old module's internal code, the number the new module gets in the
        ' matrix, and a workload of 9.
        TrataDisciplina_Quimica(141, 13, 9, PKModulo1) '3ºC&T
        TrataDisciplina_Quimica(2916, 13, 9, PKModulo1) '3ºIL
        TrataDisciplina_Quimica(5111, 2, 9, PKModulo1) '3ºELE
    End Sub

    Private Sub TrataDisciplina_Quimica(CodInternoModuloAntigo As Integer, NumeroModulo As Integer, CargaHoraria As Double, PKModulo1 As Integer)
        'desativa o modulo antigo
        DesativaModulo(CodInternoModuloAntigo, 2019)

        ' No course filter is applied: every matrix of discipline 641 that contains the old
        ' module, in any course, receives the new one.
        Dim Query = "SELECT C_ModuloDisciplina.FK_MatrizCurricular " &
                               "FROM  C_ModuloDisciplina INNER JOIN " &
                               "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN " &
                               "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular " &
                               "WHERE (C_ModuloCurricular.CodigoInterno = " & CodInternoModuloAntigo & ") AND (C_MatrizCurricular.FK_Disciplina = 641) " &
                               "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "

        Dim DtMatrizes = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
        Dim Lmatrizes = DtMatrizes.ColumnAsList("FK_MatrizCurricular")
        For Each matriz In Lmatrizes
            'cria um novo modulo
            If PKModulo1 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(matriz, NumeroModulo, "", "", CargaHoraria, 1, PKModulo1, _LogVersao)

        Next
    End Sub

    ''' <summary>
    ''' Reads the modules with the given internal code. When none exists, the method returns without
    ''' logging or updating anything.
    ''' </summary>
    Private Sub DesativaModulo(CodigoInterno As Integer, AnoLetivoFim As Integer)
        Dim Query = "SELECT PK_ModuloCurricular, Numero, Codigo, Designacao, AnoLetivoDeInicio, AnoLetivoDeTermo " &
                    "FROM C_ModuloCurricular " &
                    "WHERE (CodigoInterno = " & CodigoInterno & ")"

        Dim DtModulo = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)

        If DtModulo.Rows.Count = 0 Then Exit Sub
        For Each row As DataRow In DtModulo.Rows
            ' Each read supplies a fallback value (0 or an empty string) for the column it
            ' fetches.
            Dim PKModulo = DataRows.Try(row, "PK_ModuloCurricular", 0)
            Dim Numero = DataRows.Try(row, "Numero", 0)
            Dim Codigo = DataRows.Try(row, "Codigo", "")
            Dim Designacao = DataRows.Try(row, "Designacao", "")
            Dim AnoLetivoInicio = DataRows.Try(row, "AnoLetivoDeInicio", 0)
            Dim AnoLetivoTermo = DataRows.Try(row, "AnoLetivoDeTermo", 0)

            ' The old and new values are the same except the end year. The log row therefore
            ' records only the change of AnoLetivoDeTermo, for example from 0 to 2019.
            SaveLogModulo(PKModulo, Numero, Codigo, Designacao, AnoLetivoInicio, AnoLetivoTermo, Numero, Codigo, Designacao, AnoLetivoInicio, AnoLetivoFim)

            ' Besides the end year, the row is stamped with the server time and with this update's
            ' tag as ModifiedBy.
            Query = "UPDATE C_ModuloCurricular SET AnoLetivoDeTermo = " & AnoLetivoFim & ", ModifiedON = GETDATE(), ModifiedBy = '" & _LogVersao & "' " &
                    "WHERE (PK_ModuloCurricular = " & PKModulo & ")"
            SQL.X(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
            ' Only the first returned row is logged and closed. Any other module with the same
            ' internal code keeps its end year.
            Exit For
        Next

    End Sub

    ''' <summary>
    ''' Inserts one audit row holding the old and new value pairs of a module. The codes are sent as
    ''' parameters. The descriptions are written inline with each apostrophe replaced by a space, so
    ''' "d'água" is stored as "d água". CreatedON comes from the server clock.
    ''' </summary>
    Private Sub SaveLogModulo(FKModulo As Integer, NumeroAntigo As Integer, CodigoAntigo As String, DescricaoAntiga As String, AnoLetivoInicioAntigo As Integer, AnoLetivoTermoAntigo As Integer,
                              NumeroNovo As Integer, CodigoNovo As String, DescricaoNova As String, AnoLetivoInicioNovo As Integer, AnoLetivoTermoNovo As Integer)

        Dim Query = "INSERT INTO D_LogAlteracaoModulos (FK_Modulo, NumeroAntigo, CodigoAntigo, DescricaoAntiga, AnoLetivoInicioAntigo, AnoLetivoTermoAntigo, NumeroNovo, CodigoNovo, DescricaoNova, AnoLetivoInicioNovo, AnoLetivoTermoNovo, CreatedON, CreatedBy) " &
                    "VALUES (" & FKModulo & ", " & NumeroAntigo & ", @CodigoAntigo, '" & Replace(DescricaoAntiga, "'", " ") & "', " & AnoLetivoInicioAntigo & ", " & AnoLetivoTermoAntigo & ", " &
                    NumeroNovo & ", @CodigoNovo, '" & Replace(DescricaoNova, "'", " ") & "', " & AnoLetivoInicioNovo & ", " & AnoLetivoTermoNovo & ", GETDATE(), '" & _LogVersao & "') "

        SQL.X(BdItem.CydaNiaBd, Query, SQL.Parameter(Of String)("CodigoAntigo", CodigoAntigo), SQL.Parameter(Of String)("CodigoNovo", CodigoNovo))

    End Sub


End Class
