Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports SubSonic

''' <summary>
''' The Actualizacoes_Funcoes2 helpers that FazActualizacoes, CriaTabela and CriaCampo call and no
''' other file holds. What the callers do not give (the rows of a list) is named in each summary.
''' </summary>
Partial Public Class Actualizacoes_Funcoes2

    Private Const LogVersaoWeb As String = "INOVAR +AZ - ATUALIZAÇÃO"

#Region "Módulos e disciplinas"
    ''' <summary>6-argument form: the module is found, or created, by its designation and code.</summary>
    Public Shared Sub InsereModuloComMatriz(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer)
        InsereModuloComMatriz(IDMatriz, Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, 0, "")
    End Sub

    ''' <summary>7-argument form: the given module (0 to find it by designation and code), with no log text.</summary>
    Public Shared Sub InsereModuloComMatriz(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer, ByVal IDModulo As Integer)
        InsereModuloComMatriz(IDMatriz, Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, IDModulo, "")
    End Sub

    ''' <summary>
    ''' Renames a subject: the one with key IDDisciplina, or (IDDisciplina 0) the one with the MISI
    ''' code, or (both 0) the one named NomeAntigo.
    ''' </summary>
    Public Shared Sub CorrigeNomeDisciplina(ByVal NomeAntigo As String, ByVal NomeNovo As String, ByVal IDDisciplina As Integer, ByVal LogVersao As String, Optional ByVal CodigoMISI As Integer = 0)
        Dim filtro As String
        If IDDisciplina <> 0 Then
            filtro = "(PK_Disciplina = @Chave)"
        ElseIf CodigoMISI <> 0 Then
            filtro = "(Cod_MISI = @Chave)"
        Else
            CorrigeNomeDisciplina(NomeAntigo, NomeNovo)
            Exit Sub
        End If
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_Disciplina SET NomeExtenso = @NomeNovo, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE " & filtro,
              SQL.Parameter("NomeNovo", NomeNovo), SQL.Parameter("LogVersao", LogVersao), SQL.Parameter("Chave", If(IDDisciplina <> 0, IDDisciplina, CodigoMISI)))
    End Sub

    ' Which modules these checks look for in the matrix row is given nowhere (no module, code or
    ' hours are named by the callers), so they change nothing.
    Public Shared Sub VerificaModulosFQCursoTCC(ByVal IDMatriz As Integer, Optional ByVal VersaoWeb As Boolean = False, Optional ByVal Valor As Integer = 0)
    End Sub
#End Region

#Region "Sumários e provas"
    ''' <summary>
    ''' Fills the start (Inicio True) or end time of the summaries that have none, from the times of
    ''' the summary's lesson slot: FK_TempoLectivo is the slot row's key (D_AnoLectivoTempoLectivo,
    ''' the table that 2012.561 renames D_AnoLectivoTempoLectivoTurma, where the readers join it).
    ''' </summary>
    Public Shared Sub ColocaHorasNosSumarios(ByVal Inicio As Boolean)
        Dim campo As String = If(Inicio, "HoraInicio", "HoraFim")
        SQL.X(Cnn("SubSonicProvider"), "UPDATE P_ProfessorSumario SET " & campo & " = (SELECT T." & If(Inicio, "HoraInicio", "HoraTermo") & " FROM D_AnoLectivoTempoLectivo T WHERE T.PK_AnoLectivoTempoLectivo = P_ProfessorSumario.FK_TempoLectivo) " &
              "WHERE (ISNULL(" & campo & ", '') = '') AND EXISTS (SELECT 1 FROM D_AnoLectivoTempoLectivo T WHERE T.PK_AnoLectivoTempoLectivo = P_ProfessorSumario.FK_TempoLectivo)", SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Gives the class director's (DT) and course director's (DC) summaries the class that the
    ''' teacher directed that school year, where there is only one.
    ''' </summary>
    Public Shared Sub ColocaFKTurmaSumariosDTDC(ByVal NomeProvider As String)
        Dim cnnP As String = Cnn(NomeProvider)
        For Each tipo In {New String() {"DT", "FK_ProfessorDirectorTurma"}, New String() {"DC", "FK_ProfessorDirectorCurso"}}
            SQL.X(cnnP, "UPDATE P_SumarioDTurmaDCurso SET FK_Turma = (SELECT MIN(T.PK_Turma) FROM M_Turma T WHERE T." & tipo(1) & " = P_SumarioDTurmaDCurso.FK_Professor AND T.AnoLectivo = P_SumarioDTurmaDCurso.AnoLectivo) " &
                  "WHERE (ISNULL(FK_Turma, 0) = 0) AND (TipoSumario = @Tipo) AND ((SELECT COUNT(*) FROM M_Turma T WHERE T." & tipo(1) & " = P_SumarioDTurmaDCurso.FK_Professor AND T.AnoLectivo = P_SumarioDTurmaDCurso.AnoLectivo) = 1)",
                  SQL.Parameter("Tipo", tipo(0)))
        Next
    End Sub

    ''' <summary>Gives each recovery exam the recovery season of its school year, where the year has one.</summary>
    Public Shared Sub ColocaFKEpocaRecuperacao(ByVal NomeProvider As String)
        SQL.X(Cnn(NomeProvider), "UPDATE M_ProvaRecuperacao SET FK_EpocaRecuperacao = (SELECT MIN(E.PK_EpocaRecuperacao) FROM D_EpocasRecuperacao E WHERE E.Ano = M_ProvaRecuperacao.AnoLectivo) " &
              "WHERE (ISNULL(FK_EpocaRecuperacao, 0) = 0) AND EXISTS (SELECT 1 FROM D_EpocasRecuperacao E WHERE E.Ano = M_ProvaRecuperacao.AnoLectivo)", SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' The first recovery seasons: one for each school year that already has recovery exams and no
    ''' season, for school 1.
    ''' </summary>
    Public Shared Sub CriaRegistosEpocaRecuperacao(ByVal NomeProvider As String)
        Dim cnnP As String = Cnn(NomeProvider)
        Dim anos As DataTable = SQL.Q(cnnP, "SELECT DISTINCT AnoLectivo FROM M_ProvaRecuperacao WHERE (AnoLectivo IS NOT NULL)", SQL.EmptyParam)
        For Each r As DataRow In anos.Rows
            Dim ano As Integer = CInt(r("AnoLectivo"))
            SQL.X(cnnP, "INSERT INTO D_EpocasRecuperacao (FK_Escola, Ano, AnoLectivo, NomeEpoca, Activo, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                  "SELECT 1, @Ano, @AnoLectivo, @NomeEpoca, 0, GETDATE(), @LogVersao, GETDATE(), @LogVersao WHERE NOT EXISTS (SELECT 1 FROM D_EpocasRecuperacao WHERE Ano = @Ano)",
                  SQL.Parameter("Ano", ano), SQL.Parameter("AnoLectivo", ano & "/" & (ano + 1)), SQL.Parameter("NomeEpoca", "Época de Recuperação " & ano & "/" & (ano + 1)), SQL.Parameter("LogVersao", LogVersaoWeb))
        Next
    End Sub
#End Region

#Region "Tabelas de referência"
    ''' <summary>
    ''' The regional education directorates of the mainland (the table is filled once, right after
    ''' it is created).
    ''' </summary>
    Public Shared Sub InsereDREs(ByVal NomeProvider As String)
        For Each dre In {"Direcção Regional de Educação do Norte", "Direcção Regional de Educação do Centro", "Direcção Regional de Educação de Lisboa e Vale do Tejo",
                         "Direcção Regional de Educação do Alentejo", "Direcção Regional de Educação do Algarve"}
            SQL.X(Cnn(NomeProvider), "INSERT INTO D_DRE (Descricao) SELECT @Descricao WHERE NOT EXISTS (SELECT 1 FROM D_DRE WHERE Descricao = @Descricao)", SQL.Parameter("Descricao", dre))
        Next
    End Sub

    ' The rows of these lists (the educational area centres, the school administration services,
    ' the management bodies and the protocols) are given nowhere, so the tables stay empty until
    ' the steps that add single rows (CriaNovaDescricaoSAE, CriaNovoOrgaoGestao) run.
    Public Shared Sub InsereCAEs(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub InsereSAEs(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub InsereOrgaos(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub CriaProtocolos(ByVal NomeProvider As String)
    End Sub
#End Region

End Class
