Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Base of the update steps (the IUpdateBD classes). A step's Run hands the school to MotherRun,
''' which runs the step's ChildRun once per school: a version already recorded in D_VersaoWeb for
''' the school is skipped, and a ChildRun that ends without an exception records its version there,
''' where ActualizacaoService reads the versions back. A step that throws is not recorded, so it is
''' tried again on the next update.
''' The shared members are the schema helpers that the steps call with the provider name first.
''' </summary>
Public MustInherit Class AtualizacaoHelper

    Public MustOverride Sub ChildRun(ByVal pkEscola As Integer)

    Public MustOverride Function Version() As String

    Public Sub MotherRun(ByVal pkEscola As Integer)
        Dim versao As String = Version()
        If versao <> "" AndAlso VersaoJaAplicada(pkEscola, versao) Then Exit Sub
        ChildRun(pkEscola)
        If versao <> "" Then
            SQL.X(SubSonicHelper.ConnString.SubsonicProviderHelpers.ProfissionalOld, "INSERT INTO D_VersaoWeb (FK_Escola, Versao, CreatedOn, CreatedBy) VALUES (@IDEscola, @Versao, GETDATE(), @By)",
                  SQL.Parameter("IDEscola", pkEscola), SQL.Parameter("Versao", versao), SQL.Parameter("By", By()))
        End If
    End Sub

    Private Shared Function VersaoJaAplicada(ByVal pkEscola As Integer, ByVal Versao As String) As Boolean
        Dim s As String = "SELECT PK_VersaoWeb FROM D_VersaoWeb WHERE (FK_Escola = @IDEscola) AND (Versao = @Versao)"
        Return SQL.Q(SubSonicHelper.ConnString.SubsonicProviderHelpers.ProfissionalOld, s, SQL.Parameter("IDEscola", pkEscola), SQL.Parameter("Versao", Versao)).Rows.Count <> 0
    End Function

    ''' <summary>The audit user that a step writes in CreatedBy: "Atualizacao " and its version.</summary>
    Protected Function By() As String
        Return "Atualizacao " & Version()
    End Function

#Region "Schema"
    Public Shared Function VerificaExisteTabela(ByVal NomeProvider As String, ByVal Tabela As String) As Boolean
        Dim s As String = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE (TABLE_NAME = @Tabela)"
        Return SQL.Q(Cnn(NomeProvider), s, SQL.Parameter("Tabela", Tabela)).Rows.Count <> 0
    End Function

    Public Shared Function VerificaExisteCampoTabela(ByVal NomeProvider As String, ByVal Tabela As String, ByVal Campo As String) As Boolean
        Dim s As String = "SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE (TABLE_NAME = @Tabela) AND (COLUMN_NAME = @Campo)"
        Return SQL.Q(Cnn(NomeProvider), s, SQL.Parameter("Tabela", Tabela), SQL.Parameter("Campo", Campo)).Rows.Count <> 0
    End Function

    ''' <summary>
    ''' Adds the column when the table lacks it, and says whether it did. ValorDefeito, when given,
    ''' is SQL literal text (or a number) written into the rows that the table already has, on the
    ''' call that adds the column.
    ''' </summary>
    Public Shared Function CriaCampo(ByVal NomeProvider As String, ByVal Campo As String, ByVal Tabela As String, ByVal Tipo As String, Optional ByVal ValorDefeito As Object = Nothing) As Boolean
        If VerificaExisteCampoTabela(NomeProvider, Tabela, Campo) Then Return False
        SQL.X(Cnn(NomeProvider), "ALTER TABLE [dbo].[" & Tabela & "] ADD [" & Campo & "] " & Tipo)
        If ValorDefeito IsNot Nothing Then
            SQL.X(Cnn(NomeProvider), "UPDATE [dbo].[" & Tabela & "] SET [" & Campo & "] = " & CStr(ValorDefeito))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Creates the table when missing: an INT IDENTITY key (ChavePrimaria, or PK_ and the name
    ''' after the table's prefix when empty), the given columns and the four audit columns.
    ''' </summary>
    Public Shared Sub CriaTabela(ByVal NomeProvider As String, ByVal Tabela As String, ByVal Campos As Dictionary(Of String, String), ByVal ChavePrimaria As String)
        If VerificaExisteTabela(NomeProvider, Tabela) Then Exit Sub
        If ChavePrimaria = "" Then ChavePrimaria = "PK_" & Tabela.Substring(Tabela.IndexOf("_"c) + 1)
        Dim s As String = "CREATE TABLE [dbo].[" & Tabela & "] ([" & ChavePrimaria & "] INT IDENTITY PRIMARY KEY, "
        For Each c In Campos
            s &= "[" & c.Key & "] " & c.Value & ", "
        Next
        s &= "CreatedOn DATETIME NULL, CreatedBy VARCHAR(255) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(255) NULL)"
        SQL.X(Cnn(NomeProvider), s)
    End Sub

    Public Shared Sub AlterarTamanhoCampoNaTabela(ByVal NomeProvider As String, ByVal Tabela As String, ByVal Campo As String, ByVal Tipo As String)
        If Not VerificaExisteCampoTabela(NomeProvider, Tabela, Campo) Then Exit Sub
        SQL.X(Cnn(NomeProvider), "ALTER TABLE [dbo].[" & Tabela & "] ALTER COLUMN [" & Campo & "] " & Tipo)
    End Sub

    Public Shared Sub AlteraTipoDeCampo(ByVal NomeProvider As String, ByVal Tabela As String, ByVal Campo As String, ByVal Tipo As String)
        AlterarTamanhoCampoNaTabela(NomeProvider, Tabela, Campo, Tipo)
    End Sub

    Public Shared Sub AlteraNomeTabela(ByVal NomeProvider As String, ByVal Tabela As String, ByVal NovoNome As String)
        If Not VerificaExisteTabela(NomeProvider, Tabela) OrElse VerificaExisteTabela(NomeProvider, NovoNome) Then Exit Sub
        SQL.X(Cnn(NomeProvider), "EXEC sp_rename '" & Tabela & "', '" & NovoNome & "'")
    End Sub

    Public Shared Sub AlteraNomeCampoNaTabela(ByVal NomeProvider As String, ByVal Tabela As String, ByVal Campo As String, ByVal NovoNome As String)
        If Not VerificaExisteCampoTabela(NomeProvider, Tabela, Campo) OrElse VerificaExisteCampoTabela(NomeProvider, Tabela, NovoNome) Then Exit Sub
        SQL.X(Cnn(NomeProvider), "EXEC sp_rename '" & Tabela & "." & Campo & "', '" & NovoNome & "', 'COLUMN'")
    End Sub
#End Region

#Region "Cursos e módulos (the Actualizacoes_Funcoes helpers the steps call by their short names)"
    Public Shared Function DaIDModuloPeloCodigoInterno(ByVal CodigoInterno As Integer) As Integer
        Return Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(CodigoInterno)
    End Function

    Public Shared Sub InsereModuloComMatriz(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer, ByVal IDModulo As Integer, ByVal LogVersao As String)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, IDModulo, LogVersao)
    End Sub

    Public Shared Function DaIDMatrizPeloCursoDisciplina(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDDisciplina As Integer, ByVal IDComponente As Integer) As Integer
        Return Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, IDCurso, IDDisciplina, IDComponente)
    End Function

    Public Shared Function GetPKDisciplinaPeloCodigoME(ByVal NomeProvider As String, ByVal CodigoME As Integer) As Integer
        Return Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, CodigoME)
    End Function

    Public Shared Function CriaNovoModuloCurricular(ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal CodigoInterno As Integer, Optional ByVal LogVersao As String = "") As Integer
        Return Actualizacoes_Funcoes.CriaNovoModuloCurricular(Numero, Codigo, Designacao, CargaHoraria, CodigoInterno, LogVersao)
    End Function

    Public Shared Function CriaNovoModuloCurricular(ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal CodigoInterno As Integer, ByVal AnoLetivoInicio As Integer, ByVal LogVersao As String) As Integer
        Return Actualizacoes_Funcoes.CriaNovoModuloCurricular(Numero, Codigo, Designacao, CargaHoraria, CodigoInterno, AnoLetivoInicio, LogVersao)
    End Function

    Public Shared Function CriaNovaDisciplina(ByVal Nome As String, ByVal Sigla As String, ByVal LogVersao As String) As Integer
        Return Actualizacoes_Funcoes.CriaNovaDisciplina(Nome, Sigla, LogVersao)
    End Function

    Public Shared Function CriaNovoCurso(ByVal NomeProvider As String, ByVal IDEscola As Integer, ByVal Nome As String, ByVal AnoInicial As Integer, ByVal Duracao As Integer, ByVal FK_SistemaEnsino As Integer, ByVal FK_NivelEnsino As Integer,
                                         ByVal Disciplinas As List(Of String), ByVal ModulosPorDisciplina As Dictionary(Of Integer, List(Of Integer)), ByVal CodigoReferenciaUFCD As String, ByVal Portaria As String, ByVal LogVersao As String) As Integer
        Return Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, IDEscola, Nome, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, Portaria, LogVersao)
    End Function
    Public Shared Sub CorrigeTextoModulo(ByVal Designacao As String, ByVal IDModulo As Integer, ByVal VersaoWeb As Boolean, Optional ByVal CodigoInterno As Integer = 0)
        Actualizacoes_Funcoes2.CorrigeTextoModulo(Designacao, IDModulo, VersaoWeb, CodigoInterno)
    End Sub
#End Region

End Class

''' <summary>The connection string of the SubSonic provider of that name, for the update helpers.</summary>
Friend Module Conexoes
    Friend Function Cnn(ByVal NomeProvider As String) As String
        Return DataService.GetInstance(NomeProvider).DefaultConnectionString
    End Function
End Module
