Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports SubSonic

Partial Public Class Actualizacoes_Funcoes

#Region "Estrutura"
    ''' <summary>
    ''' Takes the table first and the provider second, then passes them to AtualizacaoHelper the
    ''' other way round. Without a provider it checks the SubSonicProvider database.
    ''' </summary>
    Public Shared Function VerificaExisteTabela(ByVal NomeTabela As String, Optional ByVal NomeProvider As String = "SubSonicProvider") As Boolean
        Return AtualizacaoHelper.VerificaExisteTabela(NomeProvider, NomeTabela)
    End Function

    ''' <summary>
    ''' Same argument swap as VerificaExisteTabela, with the column name passed last.
    ''' </summary>
    Public Shared Function VerificaExisteCampoTabela(ByVal NomeTabela As String, ByVal NomeCampo As String, Optional ByVal NomeProvider As String = "SubSonicProvider") As Boolean
        Return AtualizacaoHelper.VerificaExisteCampoTabela(NomeProvider, NomeTabela, NomeCampo)
    End Function

    ''' <summary>Runs a whole script (such as a catalogue's INSERT lines) on the connection string.</summary>
    Public Shared Sub ExecuteSQL(ByVal ConnectionString As String, ByVal Script As String, Optional ByVal TimeoutSegundos As Integer = 6000)
        ' The whole script is sent in one call with the timeout unchanged. The AREA_UFCD classes
        ' pass their INSERT lists through here with 6000.
        SQL.X(ConnectionString, Script, TimeoutSegundos)
    End Sub
#End Region

#Region "Cursos, disciplinas e módulos"
    ''' <summary>
    ''' Returns the key of the module with this internal code, creating it first when no module has
    ''' the code, so a second call creates nothing.
    ''' </summary>
    Public Shared Function CriaNovoModuloCurricular(ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal CodigoInterno As Integer, Optional ByVal LogVersao As String = "") As Integer
        ' Passes 0 as AnoLetivoInicio, so modules created through this overload get NULL in
        ' AnoLetivoDeInicio.
        Return CriaNovoModuloCurricular(Numero, Codigo, Designacao, CargaHoraria, CodigoInterno, 0, LogVersao)
    End Function

    ''' <summary>AnoLetivoInicio 0 leaves AnoLetivoDeInicio empty.</summary>
    Public Shared Function CriaNovoModuloCurricular(ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal CodigoInterno As Integer, ByVal AnoLetivoInicio As Integer, ByVal LogVersao As String) As Integer
        ' A key of 0 from the lookup means no module has this CodigoInterno, so only then is a row
        ' inserted.
        Dim pk As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(CodigoInterno)
        If pk <> 0 Then Return pk
        Dim s As String = "INSERT INTO C_ModuloCurricular (Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, FK_Escola, CodigoInterno, AnoLetivoDeInicio, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                          "VALUES (@Numero, @Codigo, @Designacao, @CargaHoraria, 1, NULL, @CodigoInterno, @AnoLetivoDeInicio, GETDATE(), @LogVersao, GETDATE(), @LogVersao)"
        ' Always writes through BdItem.SubSonicProvider, whatever database the caller works on.
        ' NaoEditavel is fixed at 1 and FK_Escola at NULL, and a Nothing Codigo or Designacao is
        ' stored as an empty string.
        SQL.X(BdItem.SubSonicProvider, s, SQL.Parameter("Numero", Numero), SQL.Parameter("Codigo", If(Codigo, "")), SQL.Parameter("Designacao", If(Designacao, "")),
              SQL.Parameter("CargaHoraria", CargaHoraria), SQL.Parameter("CodigoInterno", CodigoInterno),
              SQL.Parameter("AnoLetivoDeInicio", If(AnoLetivoInicio = 0, CObj(DBNull.Value), AnoLetivoInicio)), SQL.Parameter("LogVersao", If(LogVersao, "")))
        ' The new key comes from the same lookup by internal code, not from SCOPE_IDENTITY.
        Return Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(CodigoInterno)
    End Function

    Public Shared Function CriaNovaDisciplina(ByVal Nome As String, ByVal Sigla As String, ByVal LogVersao As String) As Integer
        ' Uses CodigoMISI 0, so no lookup runs and each call inserts a new discipline, even when
        ' one with the same name exists.
        Return CriaNovaDisciplina("SubSonicProvider", Nome, Sigla, 0, 0, LogVersao)
    End Function

    ''' <summary>
    ''' Creates a discipline and returns its key. A CodigoMISI other than 0 names the discipline: when
    ''' one with that code exists, its key is returned and nothing is created.
    ''' </summary>
    Public Shared Function CriaNovaDisciplina(ByVal NomeProvider As String, ByVal Nome As String, ByVal Sigla As String, ByVal CodigoMISI As Integer, ByVal ParametroDisciplinaMISI As Integer, ByVal LogVersao As String) As Integer
        If CodigoMISI <> 0 Then
            Dim pk As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, CodigoMISI)
            If pk <> 0 Then Return pk
        End If
        ' Nome goes to NomeExtenso, and Sigla fills both NomeReduzido and Sigla. SCOPE_IDENTITY in
        ' the same batch returns the key of this insert.
        Dim s As String = "INSERT INTO C_Disciplina (NomeExtenso, NomeReduzido, Sigla, FK_Escola, Cod_MISI, PodeMexerCodMISI, ParametroDisciplinaMISI, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                          "VALUES (@Nome, @Sigla, @Sigla, NULL, @CodigoMISI, 0, @Parametro, GETDATE(), @LogVersao, GETDATE(), @LogVersao); SELECT SCOPE_IDENTITY()"
        ' Unlike LogVersao, a Nothing Nome or Sigla is not replaced by an empty string. The
        ' identity is converted with CInt from the first cell.
        Return CInt(SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, s, SQL.Parameter("Nome", Nome), SQL.Parameter("Sigla", Sigla),
                          SQL.Parameter("CodigoMISI", CodigoMISI), SQL.Parameter("Parametro", ParametroDisciplinaMISI), SQL.Parameter("LogVersao", If(LogVersao, ""))).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Creates a course and returns its key. Each entry of Disciplinas is
    ''' "FK_Disciplina#Ordem#CargaHorariaTotal#FK_GrupoOpcaoDisciplinar#FK_ComponenteFormacao" (an empty
    ''' field is stored as NULL) and becomes one row of the course's curricular matrix;
    ''' ModulosPorDisciplina links each discipline's modules to that row. The callers give no
    ''' assessment type, typology or training area, so those keys are 0. The callers check first
    ''' whether the course exists.
    ''' </summary>
    Public Shared Function CriaNovoCurso(ByVal NomeProvider As String, ByVal IDEscola As Integer, ByVal Nome As String, ByVal AnoInicial As Integer, ByVal Duracao As Integer, ByVal FK_SistemaEnsino As Integer, ByVal FK_NivelEnsino As Integer,
                                         ByVal Disciplinas As List(Of String), ByVal ModulosPorDisciplina As Dictionary(Of Integer, List(Of Integer)), ByVal CodigoReferenciaUFCD As String, ByVal Portaria As String, ByVal LogVersao As String) As Integer
        ' The connection string is looked up once and reused for every statement below. The
        ' statements share no transaction, so a failing matrix row leaves the course and the
        ' earlier rows in place.
        Dim cnn As String = DataService.GetInstance(NomeProvider).DefaultConnectionString
        Dim s As String = "INSERT INTO C_Curso (Nome, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, FK_TipoAvaliacao, FK_TipologiaCurso, FK_AreaFormacao, Portaria, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                          "VALUES (@Nome, @AnoInicial, @Duracao, @FK_SistemaEnsino, @FK_NivelEnsino, 0, 0, 0, @Portaria, @IDEscola, GETDATE(), @LogVersao, GETDATE(), @LogVersao); SELECT SCOPE_IDENTITY()"
        Dim pkCurso As Integer = CInt(SQL.Q(cnn, s, SQL.Parameter("Nome", Nome), SQL.Parameter("AnoInicial", AnoInicial), SQL.Parameter("Duracao", Duracao),
                                            SQL.Parameter("FK_SistemaEnsino", FK_SistemaEnsino), SQL.Parameter("FK_NivelEnsino", FK_NivelEnsino), SQL.Parameter("Portaria", If(Portaria, "")),
                                            SQL.Parameter("IDEscola", IDEscola), SQL.Parameter("LogVersao", If(LogVersao, ""))).Rows(0)(0))
        ' C_Curso gets CodigoReferenciaUFCD only in 2012.289; the older course steps run before it exists.
        If VerificaExisteCampoTabela("C_Curso", "CodigoReferenciaUFCD", NomeProvider) Then SQL.X(cnn, "UPDATE C_Curso SET CodigoReferenciaUFCD = @Codigo WHERE (PK_Curso = @PK)", SQL.Parameter("Codigo", CodigoReferenciaUFCD), SQL.Parameter("PK", pkCurso))
        ' Example: "12#3#90.5#0#" gives FK_Disciplina 12, Ordem 3, CargaHorariaTotal 90.5,
        ' FK_GrupoOpcaoDisciplinar 0, and NULL for the empty fifth field.
        For Each entrada As String In Disciplinas
            Dim partes() As String = entrada.Split("#"c)
            ' A missing or blank field becomes DBNull. Any other field goes through CInt, so text
            ' that is not a number throws.
            Dim Campo = Function(i As Integer) As Object
                            If i < partes.Length AndAlso partes(i).Trim <> "" Then Return CInt(partes(i))
                            Return DBNull.Value
                        End Function
            s = "INSERT INTO C_MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, CargaHorariaTotal, FK_GrupoOpcaoDisciplinar, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                "VALUES (@FK_Curso, @FK_Disciplina, @Ordem, @Carga, @Grupo, @Componente, 0, 2, GETDATE(), @LogVersao, GETDATE(), @LogVersao); SELECT SCOPE_IDENTITY()"
            ' The hour load uses CDbl, which reads the text by the current culture, so decimals
            ' are kept. TemAvaliacaoExterna 0 and FK_TipoAvaliacao 2 are fixed for every row.
            Dim pkMatriz As Integer = CInt(SQL.Q(cnn, s, SQL.Parameter("FK_Curso", pkCurso), SQL.Parameter("FK_Disciplina", Campo(0)), SQL.Parameter("Ordem", Campo(1)),
                                                 SQL.Parameter("Carga", If(partes.Length > 2 AndAlso partes(2).Trim <> "", CObj(CDbl(partes(2))), DBNull.Value)), SQL.Parameter("Grupo", Campo(3)),
                                                 SQL.Parameter("Componente", Campo(4)), SQL.Parameter("LogVersao", If(LogVersao, ""))).Rows(0)(0))
            Dim modulos As List(Of Integer) = Nothing
            ' The first field must hold a number, because it is converted again here to find the
            ' discipline's modules. The dictionary is keyed by discipline, not by matrix row, and
            ' Nothing skips module linking.
            If ModulosPorDisciplina IsNot Nothing AndAlso ModulosPorDisciplina.TryGetValue(CInt(partes(0)), modulos) Then
                For Each pkModulo As Integer In modulos
                    ' A module key of 0 is skipped. Each other module is linked to the matrix row
                    ' just created.
                    If pkModulo <> 0 Then Actualizacoes_Funcoes2.InsereModuloNasOfertas(pkModulo, pkMatriz, 0, 0, False, LogVersao, 0)
                Next
            End If
        Next
        Return pkCurso
    End Function

    ''' <summary>
    ''' Renames every course whose name matches exactly. When no course matches, nothing changes.
    ''' </summary>
    Public Shared Sub CorrigeNomeCurso(ByVal NomeProvider As String, ByVal NomeAntigo As String, ByVal NomeNovo As String)
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, "UPDATE C_Curso SET Nome = @NomeNovo WHERE (Nome = @NomeAntigo)", SQL.Parameter("NomeNovo", NomeNovo), SQL.Parameter("NomeAntigo", NomeAntigo))
    End Sub

    ''' <summary>
    ''' Renames only the course with this key.
    ''' </summary>
    Public Shared Sub CorrigeNomeCurso(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal NomeNovo As String)
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, "UPDATE C_Curso SET Nome = @NomeNovo WHERE (PK_Curso = @IDCurso)", SQL.Parameter("NomeNovo", NomeNovo), SQL.Parameter("IDCurso", IDCurso))
    End Sub
#End Region

End Class
