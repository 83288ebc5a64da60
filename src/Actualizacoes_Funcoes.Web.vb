Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports SubSonic

''' <summary>
''' The helpers that FazActualizacoes (DAL/ActualizacaoService.FazActualizacoes.vb) calls by their short names and
''' that no other file holds. Each works out its job from its calls and the comments beside them.
''' A helper that adds a row or a link looks for it first, so a second run adds nothing. Where the
''' callers give no data (the modules or subjects of a course, the rows of a list), the helper does
''' only what its name and call say, and its summary says what is not known.
''' </summary>
Partial Public Class Actualizacoes_Funcoes

    Private Const LogVersaoWeb As String = "INOVAR +AZ - ATUALIZAÇÃO"

#Region "Estrutura"
    ''' <summary>Changes the type of a column that the table has.</summary>
    Public Shared Sub AlteraEstruturaCampo(ByVal Campo As String, ByVal Tabela As String, ByVal Tipo As String, ByVal NomeProvider As String)
        AtualizacaoHelper.AlteraTipoDeCampo(NomeProvider, Tabela, Campo, Tipo)
    End Sub

    ''' <summary>Renames a column, when the table has it and does not have the new name yet.</summary>
    Public Shared Sub AlteraNomeCampoNaTabela(ByVal Tabela As String, ByVal Campo As String, ByVal NovoNome As String, ByVal NomeProvider As String)
        AtualizacaoHelper.AlteraNomeCampoNaTabela(NomeProvider, Tabela, Campo, NovoNome)
    End Sub

    ''' <summary>
    ''' Creates the table when it is missing: ChavePrimaria is the key's own definition (such as
    ''' " ID varchar(50) PRIMARY KEY "), and each entry of Campos a column name and its type.
    ''' </summary>
    Public Shared Sub CriaTabelaComPk(ByVal NomeTabela As String, ByVal ChavePrimaria As String, ByVal Campos As Dictionary(Of String, String), ByVal NomeProvider As String)
        If VerificaExisteTabela(NomeTabela, NomeProvider) Then Exit Sub
        Dim s As String = "CREATE TABLE [dbo].[" & NomeTabela & "] (" & ChavePrimaria
        For Each c In Campos
            s &= ", [" & c.Key & "] " & c.Value & " NULL"
        Next
        SQL.X(Cnn(NomeProvider), s & ")", SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Creates the main database's table when it is missing: an INT IDENTITY key named PK_ and the
    ''' name after the table's prefix, the given columns and the four audit columns.
    ''' </summary>
    Public Shared Sub CriaTabela(ByVal NomeTabela As String, ByVal Campos As Dictionary(Of String, String))
        AtualizacaoHelper.CriaTabela("SubSonicProvider", NomeTabela, Campos, "")
    End Sub

    ''' <summary>Drops the named constraint of the main database's table, when the table has it.</summary>
    Public Shared Sub RetiraConstraints(ByVal Tabela As String, ByVal NomeConstraint As String)
        Dim s As String = "SELECT CONSTRAINT_NAME FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE (TABLE_NAME = @Tabela) AND (CONSTRAINT_NAME = @Constraint)"
        If SQL.Q(Cnn("SubSonicProvider"), s, SQL.Parameter("Tabela", Tabela), SQL.Parameter("Constraint", NomeConstraint)).Rows.Count = 0 Then Exit Sub
        SQL.X(Cnn("SubSonicProvider"), "ALTER TABLE [dbo].[" & Tabela & "] DROP CONSTRAINT [" & NomeConstraint & "]", SQL.EmptyParam)
    End Sub
#End Region

#Region "Módulos"
    ''' <summary>Sets a module's hours.</summary>
    Public Shared Sub AlteraCargaHorariaModulos(ByVal IDModulo As Integer, ByVal CargaHoraria As Double)
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_ModuloCurricular SET CargaHoraria = @CargaHoraria, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_ModuloCurricular = @IDModulo)",
              SQL.Parameter("CargaHoraria", CargaHoraria), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDModulo", IDModulo))
    End Sub

    ''' <summary>Sets a module's code and its order number.</summary>
    Public Shared Sub AlteraCodigoOrdemModulos(ByVal IDModulo As Integer, ByVal Codigo As String, ByVal Numero As Integer)
        RectificaCodigoOrdemModulo("SubSonicProvider", IDModulo, Codigo, Numero)
    End Sub

    Public Shared Sub RectificaCodigoOrdemModulo(ByVal NomeProvider As String, ByVal IDModulo As Integer, ByVal Codigo As String, ByVal Numero As Integer)
        SQL.X(Cnn(NomeProvider), "UPDATE C_ModuloCurricular SET Codigo = @Codigo, Numero = @Numero, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_ModuloCurricular = @IDModulo)",
              SQL.Parameter("Codigo", Codigo), SQL.Parameter("Numero", Numero), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDModulo", IDModulo))
    End Sub

    Public Shared Sub CorrigeCodigoDoModulo(ByVal NomeProvider As String, ByVal IDModulo As Integer, ByVal Codigo As String)
        SQL.X(Cnn(NomeProvider), "UPDATE C_ModuloCurricular SET Codigo = @Codigo, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_ModuloCurricular = @IDModulo)",
              SQL.Parameter("Codigo", Codigo), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDModulo", IDModulo))
    End Sub

    ''' <summary>Sets a module's hours; IDModulo 0 (a module that the lookup did not find) changes nothing.</summary>
    Public Shared Sub CorrigeCargaHorariaModulo(ByVal CargaHoraria As Double, ByVal IDModulo As Integer, ByVal VersaoWeb As Boolean)
        If IDModulo = 0 Then Exit Sub
        AlteraCargaHorariaModulos(IDModulo, CargaHoraria)
    End Sub

    ''' <summary>Same arguments as InsereModuloComMatriz: the module is created when missing and linked to the matrix row.</summary>
    Public Shared Sub InsereModulo(ByVal IDMatriz As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Integer)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, Numero, Codigo, Designacao, CargaHoraria, NaoEditavel, 0, "")
    End Sub

    ''' <summary>
    ''' A module (IDModulo) that the matrix row shares with other courses is given its own module:
    ''' the module with CodigoInterno is created when missing, takes the old one's place in the
    ''' matrix row and in the row's distributions, and is linked to the row when it is not yet.
    ''' </summary>
    Public Shared Sub Corrige_Codigo_Nome_Modulo_CriaNovoModulo(ByVal NomeProvider As String, ByVal IDMatriz As Integer, ByVal IDModulo As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal CodigoInterno As Integer)
        Dim pkNovo As Integer = CriaNovoModuloCurricular(Numero, Codigo, Designacao, CargaHoraria, CodigoInterno, LogVersaoWeb)
        If pkNovo = 0 OrElse pkNovo = IDModulo Then Exit Sub
        SQL.X(Cnn(NomeProvider), "UPDATE C_ModuloDisciplina SET FK_ModuloCurricular = @Novo, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (FK_MatrizCurricular = @IDMatriz) AND (FK_ModuloCurricular = @Antigo)",
              SQL.Parameter("Novo", pkNovo), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDMatriz", IDMatriz), SQL.Parameter("Antigo", IDModulo))
        SQL.X(Cnn(NomeProvider), "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = @Novo, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (FK_ModuloCurricular = @Antigo) AND FK_OfertaCurricular IN " &
              "(SELECT O.PK_OfertaCurricular FROM M_OfertaCurricular O INNER JOIN C_DistribuicaoCurricular D ON D.PK_DistribuicaoCurricular = O.FK_DistribuicaoCurricular WHERE (D.FK_MatrizCurricular = @IDMatriz))",
              SQL.Parameter("Novo", pkNovo), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("Antigo", IDModulo), SQL.Parameter("IDMatriz", IDMatriz))
        Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, Numero, "", "", CargaHoraria, 1, pkNovo, LogVersaoWeb)
    End Sub

    ''' <summary>
    ''' Links the module with CodigoInterno to the matrix row. The module is created first when no
    ''' module has the code and a designation is given; an empty designation means the module exists.
    ''' </summary>
    Public Shared Sub CriaModulosFaltamDisciplinaDoCurso(ByVal NomeProvider As String, ByVal IDMatriz As Integer, ByVal CodigoInterno As Integer, ByVal Designacao As String, ByVal Numero As Integer, ByVal Codigo As String, ByVal CargaHoraria As Double)
        Dim pk As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(CodigoInterno)
        If pk = 0 AndAlso Designacao <> "" Then pk = CriaNovoModuloCurricular(Numero, Codigo, Designacao, CargaHoraria, CodigoInterno, LogVersaoWeb)
        If pk = 0 Then Exit Sub
        Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, Numero, "", "", CargaHoraria, 1, pk, LogVersaoWeb)
    End Sub

    ''' <summary>
    ''' Gives each matrix row of the subject that has no module the modules of the subject's first
    ''' row that has them.
    ''' </summary>
    Public Shared Sub VerificaModulosNaoExistemDisciplinas(ByVal IDDisciplina As Integer)
        Dim cnnP As String = Cnn("SubSonicProvider")
        Dim linhas As DataTable = SQL.Q(cnnP, "SELECT PK_MatrizCurricular, (SELECT COUNT(*) FROM C_ModuloDisciplina MD WHERE MD.FK_MatrizCurricular = M.PK_MatrizCurricular) AS NumModulos " &
                                        "FROM C_MatrizCurricular M WHERE (M.FK_Disciplina = @IDDisciplina) ORDER BY M.PK_MatrizCurricular", SQL.Parameter("IDDisciplina", IDDisciplina))
        Dim modelo As Integer = 0
        For Each r As DataRow In linhas.Rows
            If CInt(r("NumModulos")) > 0 Then modelo = CInt(r("PK_MatrizCurricular")) : Exit For
        Next
        If modelo = 0 Then Exit Sub
        Dim modulos As DataTable = SQL.Q(cnnP, "SELECT MC.PK_ModuloCurricular, MC.Numero, MC.CargaHoraria FROM C_ModuloDisciplina MD INNER JOIN C_ModuloCurricular MC ON MC.PK_ModuloCurricular = MD.FK_ModuloCurricular " &
                                         "WHERE (MD.FK_MatrizCurricular = @Modelo) ORDER BY MC.Numero", SQL.Parameter("Modelo", modelo))
        For Each r As DataRow In linhas.Rows
            If CInt(r("NumModulos")) <> 0 Then Continue For
            For Each m As DataRow In modulos.Rows
                Actualizacoes_Funcoes2.InsereModuloComMatriz(CInt(r("PK_MatrizCurricular")), If(IsDBNull(m("Numero")), 0, CInt(m("Numero"))), "", "", If(IsDBNull(m("CargaHoraria")), 0, CDbl(m("CargaHoraria"))), 1, CInt(m("PK_ModuloCurricular")), LogVersaoWeb)
            Next
        Next
    End Sub

    ''' <summary>7-argument form: the dependency checks on grades and summaries stay on.</summary>
    Public Shared Sub EliminaModulosErradosDisciplina_InsereCorrectos(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDMatriz As Integer, ByVal IDNovoModuloParaReferencia As Integer, ByVal NomeCurso As String, ByVal NomeDisciplina As String, ByVal VersaoWeb As Boolean)
        EliminaModulosErradosDisciplina_InsereCorrectos(NomeProvider, IDCurso, IDMatriz, IDNovoModuloParaReferencia, NomeCurso, NomeDisciplina, VersaoWeb, False)
    End Sub

    ' The module lists that these steps check are not known: no file gives the modules, hours or
    ' matrix rows they stand for, so they change nothing.
    Public Shared Sub VerificaModulosFQCursoTCCMedicoes()
    End Sub

    Public Shared Sub VerificaModulosFrancesIniciacao(ByVal Matrizes As List(Of Integer))
    End Sub

    Public Shared Sub VerificaMudarModulosFisica(ByVal IDMatriz As Integer)
    End Sub

    Public Shared Sub VerificaModulosTecnicoSegurancaSalvamento()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoAnimadorSocioCultural()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoHigieneSegurancaTrabalho()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoTecnicoComercio()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoTecnicoContabilidade()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoTecnicoMultimedia()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoTecnicoTurismo()
    End Sub

    Public Shared Sub VerificaModulosFaltamCursoTecnicoVendas()
    End Sub

    Public Shared Sub VerificaModulosFaltamLinguasCursoSecretariado()
    End Sub

    Public Shared Sub VerificaMudaCargaHorariaAnimadorSocioCultural()
    End Sub

    Public Shared Sub VerificaMudaCargaHorariaAreaExpressoes()
    End Sub

    Public Shared Sub VerificaMudaCargaHorariaDesignComunicacaoAudioVisuais()
    End Sub

    Public Shared Sub VerificaMudaCargaHorariaSistemadeInformacao()
    End Sub

    Public Shared Sub VerificaMudaCargaHorariaTecnicasMultimedia(ByVal VersaoWeb As Boolean)
    End Sub

    Public Shared Sub CorrigeModulosTecnicoEnergiasRenovaveis_SistemasBioenergias_PraticasOficinais(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub CorrigeModulosTecnicoEnergiasRenovaveis_SistemasEolicos_PraticasOficinais(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub CorrigeModulosTecnicoInformaticaGestao_OrganizacaoEmpresas(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub VerificaDistribuicaoCurricularCursoTecnicoOrgEventos(ByVal NomeProvider As String)
    End Sub
#End Region

#Region "Disciplinas e matrizes"
    ''' <summary>Sets a subject's abbreviation.</summary>
    Public Shared Sub CorrigeAbreviaturaDisciplina(ByVal Sigla As String, ByVal IDDisciplina As Integer, ByVal VersaoWeb As Boolean)
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_Disciplina SET Sigla = @Sigla, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_Disciplina = @IDDisciplina)",
              SQL.Parameter("Sigla", Sigla), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDDisciplina", IDDisciplina))
    End Sub

    ''' <summary>Gives the subject the abbreviation when it has none.</summary>
    Public Shared Sub InsereAbreviaturaDisciplina(ByVal Sigla As String, ByVal IDDisciplina As Integer)
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_Disciplina SET Sigla = @Sigla, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_Disciplina = @IDDisciplina) AND (ISNULL(Sigla, '') = '')",
              SQL.Parameter("Sigla", Sigla), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDDisciplina", IDDisciplina))
    End Sub

    ''' <summary>
    ''' Sets the MISI parameter of the subject (C_Disciplina.ParametroDisciplinaMISI); a CodigoMISI
    ''' other than -1 also becomes its MISI code.
    ''' </summary>
    Public Shared Sub InsereParametroMISIDisciplina(ByVal NomeProvider As String, ByVal IDDisciplina As Integer, ByVal CodigoMISI As Integer, ByVal Parametro As String)
        SQL.X(Cnn(NomeProvider), "UPDATE C_Disciplina SET ParametroDisciplinaMISI = @Parametro, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_Disciplina = @IDDisciplina)",
              SQL.Parameter("Parametro", Parametro), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDDisciplina", IDDisciplina))
        If CodigoMISI <> -1 Then
            SQL.X(Cnn(NomeProvider), "UPDATE C_Disciplina SET Cod_MISI = @CodigoMISI WHERE (PK_Disciplina = @IDDisciplina)", SQL.Parameter("CodigoMISI", CodigoMISI), SQL.Parameter("IDDisciplina", IDDisciplina))
        End If
    End Sub

    ''' <summary>Marks the MISI subject CodDisc in one of D_DisciplinasMISI's level columns, with the 'x' that the sheet uses.</summary>
    Public Shared Sub ColocaDisciplinaNaColunaDisciplinasMISI(ByVal NomeProvider As String, ByVal Coluna As String, ByVal CodDisc As Integer)
        If Not VerificaExisteCampoTabela("D_DisciplinasMISI", Coluna, NomeProvider) Then Exit Sub
        SQL.X(Cnn(NomeProvider), "UPDATE D_DisciplinasMISI SET [" & Coluna & "] = 'x' WHERE (CodDisc = @CodDisc)", SQL.Parameter("CodDisc", CodDisc))
    End Sub

    ''' <summary>
    ''' Adds the subject to the course's matrix at Ordem, unless the course has it: CargaHoraria is
    ''' its total hours, a group of -1 is none, Componente its training component, and Modulos (when
    ''' given) the modules linked to the new row.
    ''' </summary>
    Public Shared Sub ColocaDisciplinaNoCurso(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDDisciplina As Integer, ByVal CargaHoraria As Double, ByVal Ordem As Integer, ByVal GrupoOpcao As Integer, ByVal Componente As Integer, Optional ByVal Modulos As List(Of Integer) = Nothing)
        Dim s As String = "SELECT PK_MatrizCurricular FROM C_MatrizCurricular WHERE (FK_Curso = @IDCurso) AND (FK_Disciplina = @IDDisciplina)"
        If SQL.Q(Cnn(NomeProvider), s, SQL.Parameter("IDCurso", IDCurso), SQL.Parameter("IDDisciplina", IDDisciplina)).Rows.Count <> 0 Then Exit Sub
        s = "INSERT INTO C_MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, CargaHorariaTotal, FK_GrupoOpcaoDisciplinar, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
            "VALUES (@IDCurso, @IDDisciplina, @Ordem, @Carga, @Grupo, @Componente, 0, 2, GETDATE(), @LogVersao, GETDATE(), @LogVersao); SELECT SCOPE_IDENTITY()"
        Dim pkMatriz As Integer = CInt(SQL.Q(Cnn(NomeProvider), s, SQL.Parameter("IDCurso", IDCurso), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("Ordem", Ordem),
                                             SQL.Parameter("Carga", CargaHoraria), SQL.Parameter("Grupo", If(GrupoOpcao = -1, CObj(DBNull.Value), GrupoOpcao)),
                                             SQL.Parameter("Componente", Componente), SQL.Parameter("LogVersao", LogVersaoWeb)).Rows(0)(0))
        If Modulos Is Nothing Then Exit Sub
        For Each pkModulo As Integer In Modulos
            If pkModulo <> 0 Then Actualizacoes_Funcoes2.InsereModuloNasOfertas(pkModulo, pkMatriz, 0, 0, False, LogVersaoWeb, 0)
        Next
    End Sub

    ''' <summary>
    ''' In the course's matrix the subject IDDisciplinaAntiga becomes IDDisciplinaNova, unless the
    ''' course already has the new one. The callers' flag says nothing more that the code shows.
    ''' </summary>
    Public Shared Sub MudaDisciplinaDeCurso(ByVal IDCurso As Integer, ByVal IDDisciplinaAntiga As Integer, ByVal IDDisciplinaNova As Integer, ByVal Flag As Boolean)
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_MatrizCurricular SET FK_Disciplina = @Nova, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (FK_Curso = @IDCurso) AND (FK_Disciplina = @Antiga) " &
              "AND NOT EXISTS (SELECT 1 FROM C_MatrizCurricular M2 WHERE M2.FK_Curso = @IDCurso AND M2.FK_Disciplina = @Nova)",
              SQL.Parameter("Nova", IDDisciplinaNova), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDCurso", IDCurso), SQL.Parameter("Antiga", IDDisciplinaAntiga))
    End Sub

    ''' <summary>The subject's matrix rows with HorasAntigas total hours get HorasNovas.</summary>
    Public Shared Sub MudaTotalHorasDisciplinaDaMatriz(ByVal IDDisciplina As Integer, ByVal HorasAntigas As Double, ByVal HorasNovas As Double)
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_MatrizCurricular SET CargaHorariaTotal = @Novas, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (FK_Disciplina = @IDDisciplina) AND (CargaHorariaTotal = @Antigas)",
              SQL.Parameter("Novas", HorasNovas), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("Antigas", HorasAntigas))
    End Sub

    ''' <summary>Sets the total hours of the course's matrix row for the subject at that position.</summary>
    Public Shared Sub CorrigeCargaHorariaMatriz(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal IDDisciplina As Integer, ByVal Ordem As Integer, ByVal CargaHoraria As Double)
        Dim pkMatriz As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, IDCurso, IDDisciplina, Ordem)
        If pkMatriz = 0 Then Exit Sub
        SQL.X(Cnn(NomeProvider), "UPDATE C_MatrizCurricular SET CargaHorariaTotal = @Carga, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_MatrizCurricular = @PK)",
              SQL.Parameter("Carga", CargaHoraria), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("PK", pkMatriz))
    End Sub
#End Region

#Region "Cursos"
    ''' <summary>
    ''' The key of the vocational course with this name (10th year on, 3 years, vocational
    ''' secondary, as the other course steps create them), creating it with no subjects when missing.
    ''' </summary>
    Public Shared Function CriaNovoCurso(ByVal Nome As String) As Integer
        Return CriaCursoPeloNome("SubSonicProvider", Nome, 10, 3, 2, 5)
    End Function

    ''' <summary>The course with these five values, created with no subjects when missing.</summary>
    Private Shared Function CriaCursoPeloNome(ByVal NomeProvider As String, ByVal Nome As String, ByVal AnoInicial As Integer, ByVal Duracao As Integer, ByVal FK_SistemaEnsino As Integer, ByVal FK_NivelEnsino As Integer) As Integer
        Dim s As String = "SELECT PK_Curso FROM C_Curso WHERE (Nome = @Nome) AND (AnoInicial = @AnoInicial) AND (Duracao = @Duracao) AND (FK_SistemaEnsino = @Sistema) AND (FK_NivelEnsino = @Nivel) ORDER BY PK_Curso"
        Dim dt As DataTable = SQL.Q(Cnn(NomeProvider), s, SQL.Parameter("Nome", Nome), SQL.Parameter("AnoInicial", AnoInicial), SQL.Parameter("Duracao", Duracao),
                                    SQL.Parameter("Sistema", FK_SistemaEnsino), SQL.Parameter("Nivel", FK_NivelEnsino))
        If dt.Rows.Count <> 0 Then Return CInt(dt.Rows(0)(0))
        Return CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, New List(Of String), Nothing, "", "", LogVersaoWeb)
    End Function

    Public Shared Sub CorrigePortariaCurso(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal Portaria As String)
        SQL.X(Cnn(NomeProvider), "UPDATE C_Curso SET Portaria = @Portaria, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_Curso = @IDCurso)",
              SQL.Parameter("Portaria", Portaria), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDCurso", IDCurso))
    End Sub

    ''' <summary>Sets the course's ministry (MISI) code, C_Curso.Cod_ME.</summary>
    Public Shared Sub CorrigeCodigoCursoMISI(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal CodigoME As Integer)
        SQL.X(Cnn(NomeProvider), "UPDATE C_Curso SET Cod_ME = @CodigoME, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_Curso = @IDCurso)",
              SQL.Parameter("CodigoME", CodigoME), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("IDCurso", IDCurso))
    End Sub

    Public Shared Sub ActualizaCodME_TabelaCursos(ByVal NomeProvider As String, ByVal IDCurso As Integer, ByVal CodigoME As Integer)
        CorrigeCodigoCursoMISI(NomeProvider, IDCurso, CodigoME)
    End Sub

    ''' <summary>
    ''' A course with no matrix rows gets a copy of the model course's rows, each with its modules.
    ''' </summary>
    Public Shared Sub VerificaCursoSemEstrutura(ByVal IDCurso As Integer, ByVal IDCursoModelo As Integer)
        Dim cnnP As String = Cnn("SubSonicProvider")
        If SQL.Q(cnnP, "SELECT PK_MatrizCurricular FROM C_MatrizCurricular WHERE (FK_Curso = @IDCurso)", SQL.Parameter("IDCurso", IDCurso)).Rows.Count <> 0 Then Exit Sub
        If SQL.Q(cnnP, "SELECT PK_Curso FROM C_Curso WHERE (PK_Curso = @IDCurso)", SQL.Parameter("IDCurso", IDCurso)).Rows.Count = 0 Then Exit Sub
        CopiaMatriz(cnnP, IDCursoModelo, IDCurso, -1)
    End Sub

    ''' <summary>
    ''' Copies the matrix rows of IDCursoOrigem (all but those of component ComponenteExcluido) to
    ''' IDCursoDestino, each with its module links, and returns the highest position copied.
    ''' </summary>
    Private Shared Function CopiaMatriz(ByVal cnnP As String, ByVal IDCursoOrigem As Integer, ByVal IDCursoDestino As Integer, ByVal ComponenteExcluido As Integer) As Integer
        Dim linhas As DataTable = SQL.Q(cnnP, "SELECT PK_MatrizCurricular, FK_Disciplina, Ordem, CargaHorariaTotal, FK_GrupoOpcaoDisciplinar, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao FROM C_MatrizCurricular " &
                                        "WHERE (FK_Curso = @Origem) AND (FK_ComponenteFormacao <> @Excluido) ORDER BY Ordem", SQL.Parameter("Origem", IDCursoOrigem), SQL.Parameter("Excluido", ComponenteExcluido))
        Dim maxOrdem As Integer = 0
        For Each r As DataRow In linhas.Rows
            Dim s As String = "INSERT INTO C_MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, CargaHorariaTotal, FK_GrupoOpcaoDisciplinar, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                              "VALUES (@Curso, @Disciplina, @Ordem, @Carga, @Grupo, @Componente, @Externa, @TipoAvaliacao, GETDATE(), @LogVersao, GETDATE(), @LogVersao); SELECT SCOPE_IDENTITY()"
            Dim pkNova As Integer = CInt(SQL.Q(cnnP, s, SQL.Parameter("Curso", IDCursoDestino), SQL.Parameter("Disciplina", r("FK_Disciplina")), SQL.Parameter("Ordem", r("Ordem")),
                                               SQL.Parameter("Carga", r("CargaHorariaTotal")), SQL.Parameter("Grupo", r("FK_GrupoOpcaoDisciplinar")), SQL.Parameter("Componente", r("FK_ComponenteFormacao")),
                                               SQL.Parameter("Externa", r("TemAvaliacaoExterna")), SQL.Parameter("TipoAvaliacao", r("FK_TipoAvaliacao")), SQL.Parameter("LogVersao", LogVersaoWeb)).Rows(0)(0))
            SQL.X(cnnP, "INSERT INTO C_ModuloDisciplina (FK_ModuloCurricular, FK_MatrizCurricular, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                  "SELECT FK_ModuloCurricular, @Nova, GETDATE(), @LogVersao, GETDATE(), @LogVersao FROM C_ModuloDisciplina WHERE (FK_MatrizCurricular = @Antiga)",
                  SQL.Parameter("Nova", pkNova), SQL.Parameter("LogVersao", LogVersaoWeb), SQL.Parameter("Antiga", r("PK_MatrizCurricular")))
            maxOrdem = Math.Max(maxOrdem, CInt(r("Ordem")))
        Next
        Return maxOrdem
    End Function

    ''' <summary>
    ''' Copies a course to its Decree-Law 91/2013 form, unless a course with CodigoInterno exists:
    ''' the new course (named NomeCurso) keeps the source's rows outside the technical component
    ''' (14) with their modules; the technical component becomes the four placeholder subjects
    ''' PK_ME_UFCD1 to 4, the fourth with the modules PK_MODULO_UFCD1 to 3. The course is marked
    ''' official with its UFCD area, reference and internal code. Nothing is done when the source
    ''' course does not exist.
    ''' </summary>
    Public Shared Sub CopiaCursoParaDecLei91_2013(ByVal NomeProvider As String, ByVal IDCursoOrigem As Integer, ByVal CodigoInterno As Integer, ByVal NomeCurso As String, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer,
                                                  ByVal PK_ME_UFCD1 As Integer, ByVal PK_ME_UFCD2 As Integer, ByVal PK_ME_UFCD3 As Integer, ByVal PK_ME_UFCD4 As Integer,
                                                  ByVal PK_MODULO_UFCD1 As Integer, ByVal PK_MODULO_UFCD2 As Integer, ByVal PK_MODULO_UFCD3 As Integer)
        Dim cnnP As String = Cnn(NomeProvider)
        If Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno(NomeProvider, CodigoInterno) <> 0 Then Exit Sub
        Dim origem As DataTable = SQL.Q(cnnP, "SELECT AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Portaria FROM C_Curso WHERE (PK_Curso = @Origem)", SQL.Parameter("Origem", IDCursoOrigem))
        If origem.Rows.Count = 0 Then Exit Sub
        Dim o As DataRow = origem.Rows(0)
        Dim pkCurso As Integer = CriaNovoCurso(NomeProvider, 1, NomeCurso, CInt(o("AnoInicial")), CInt(o("Duracao")), CInt(o("FK_SistemaEnsino")), CInt(o("FK_NivelEnsino")),
                                               New List(Of String), Nothing, CStr(CodigoReferenciaUFCD), If(IsDBNull(o("Portaria")), "", CStr(o("Portaria"))), LogVersaoWeb)
        Dim ordem As Integer = CopiaMatriz(cnnP, IDCursoOrigem, pkCurso, 14)
        CompletaCursoDecLei91_2013(NomeProvider, pkCurso, ordem, CodigoInterno, AreaFormacaoUFCD, CodigoReferenciaUFCD, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
    End Sub

    ''' <summary>
    ''' The technical component of a Decree-Law 91/2013 course after position Ordem (the four
    ''' placeholder subjects, the fourth with the three modules) and its official marks.
    ''' </summary>
    Private Shared Sub CompletaCursoDecLei91_2013(ByVal NomeProvider As String, ByVal pkCurso As Integer, ByVal Ordem As Integer, ByVal CodigoInterno As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer,
                                                  ByVal PK_ME_UFCD1 As Integer, ByVal PK_ME_UFCD2 As Integer, ByVal PK_ME_UFCD3 As Integer, ByVal PK_ME_UFCD4 As Integer,
                                                  ByVal PK_MODULO_UFCD1 As Integer, ByVal PK_MODULO_UFCD2 As Integer, ByVal PK_MODULO_UFCD3 As Integer)
        Dim tecnicas() As Integer = {PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4}
        For i As Integer = 0 To 3
            If tecnicas(i) = 0 Then Continue For
            ColocaDisciplinaNoCurso(NomeProvider, pkCurso, tecnicas(i), 0, Ordem + i + 1, -1, 14, If(i = 3, New List(Of Integer) From {PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3}, Nothing))
        Next
        SQL.X(Cnn(NomeProvider), "UPDATE C_Curso SET AreaFormacaoUFCD = @Area, CodigoReferenciaUFCD = @Referencia, CursoOficial = 1, CodigoInternoCurso = @CodigoInterno WHERE (PK_Curso = @PKCurso)",
              SQL.Parameter("Area", AreaFormacaoUFCD.ToString()), SQL.Parameter("Referencia", CodigoReferenciaUFCD.ToString()), SQL.Parameter("CodigoInterno", CodigoInterno), SQL.Parameter("PKCurso", pkCurso))
    End Sub

    ''' <summary>
    ''' A new Decree-Law 91/2013 course by the name the caller's comment gives. Its sociocultural and
    ''' scientific subjects are given nowhere, so only the technical component and the marks are made.
    ''' </summary>
    Private Shared Sub CriaCursoDecLei91_2013(ByVal NomeProvider As String, ByVal NomeCurso As String, ByVal CodigoInterno As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer,
                                              ByVal PK_ME_UFCD1 As Integer, ByVal PK_ME_UFCD2 As Integer, ByVal PK_ME_UFCD3 As Integer, ByVal PK_ME_UFCD4 As Integer,
                                              ByVal PK_MODULO_UFCD1 As Integer, ByVal PK_MODULO_UFCD2 As Integer, ByVal PK_MODULO_UFCD3 As Integer)
        If Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno(NomeProvider, CodigoInterno) <> 0 Then Exit Sub
        Dim pkCurso As Integer = CriaNovoCurso(NomeProvider, 1, NomeCurso, 10, 3, 2, 5, New List(Of String), Nothing, CStr(CodigoReferenciaUFCD), "", LogVersaoWeb)
        CompletaCursoDecLei91_2013(NomeProvider, pkCurso, 0, CodigoInterno, AreaFormacaoUFCD, CodigoReferenciaUFCD, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoDesenhoMobiliarioConstrMadeira(ByVal NomeProvider As String, ByVal CodigoInterno As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer,
                                                                         ByVal PK_ME_UFCD1 As Integer, ByVal PK_ME_UFCD2 As Integer, ByVal PK_ME_UFCD3 As Integer, ByVal PK_ME_UFCD4 As Integer,
                                                                         ByVal PK_MODULO_UFCD1 As Integer, ByVal PK_MODULO_UFCD2 As Integer, ByVal PK_MODULO_UFCD3 As Integer)
        CriaCursoDecLei91_2013(NomeProvider, "Desenhador (Design) de Mobiliário em Construções de Madeira Maciça (A Partir de 2013/2014)", CodigoInterno, AreaFormacaoUFCD, CodigoReferenciaUFCD,
                               PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoInstaladorSistemasSolares(ByVal NomeProvider As String, ByVal CodigoInterno As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer,
                                                                    ByVal PK_ME_UFCD1 As Integer, ByVal PK_ME_UFCD2 As Integer, ByVal PK_ME_UFCD3 As Integer, ByVal PK_ME_UFCD4 As Integer,
                                                                    ByVal PK_MODULO_UFCD1 As Integer, ByVal PK_MODULO_UFCD2 As Integer, ByVal PK_MODULO_UFCD3 As Integer)
        CriaCursoDecLei91_2013(NomeProvider, "Técnico Instalador de Sistemas Solares", CodigoInterno, AreaFormacaoUFCD, CodigoReferenciaUFCD,
                               PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
    End Sub

    ' The courses below are known by name only: their subjects and modules are given nowhere, so each
    ' step makes the course itself (vocational, 10th year on, 3 years) and nothing more.
    Public Shared Sub CriaNovoCursoCursoBasicoInstrumento(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Curso Básico em Instrumento", 7, 3, 2, 4)
    End Sub

    ''' <summary>2012.288 corrects the name to "Percussão"; a course under that name is the same course.</summary>
    Public Shared Sub CriaNovoCursoInstrumentistaSoproPercursao(ByVal NomeProvider As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_Curso FROM C_Curso WHERE (Nome = @Nome)", SQL.Parameter("Nome", "Instrumentista de Sopro e de Percussão (A Partir de 2006/2007)")).Rows.Count <> 0 Then Exit Sub
        CriaCursoPeloNome(NomeProvider, "Instrumentista de Sopro e de Percursão (A Partir de 2006/2007)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoInstrumentistaCordasTecla(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Instrumentista de Cordas e de Tecla (A Partir de 2006/2007)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoModelistaVestuarioAPartir2009(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Modelista de Vestuário (A Partir De 2009/2010)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoAdministracaoNaval(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Administração Naval", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoApoioGestaoDesportiva(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Apoio à Gestão Desportiva", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoAuxiliarSaude(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico Auxiliar de Saúde", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoBancaSeguros20052006(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Banca e Seguros (A Partir De 2005/2006)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoBancaSeguros20112012(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Banca e Seguros (A Partir De 2011/2012)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoCantariaArtistica(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Cantaria Artística", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoComercio(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Comércio", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoConstrucaoCivilDesenhoConstrucaoCivil(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean)
        CriaCursoPeloNome(NomeProvider, "Técnico de Construção Civil - Desenho de Construção Civil", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoContabilidade(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Contabilidade", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoDesenhoCalcadoMarroquinaria(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Desenho de Calçado e Marroquinaria", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoDesignGrafico_Zaltarix(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Design Gráfico (A Partir De 2012/2013)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoEletronicaAutomaComputadores_DomingosLansario(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Eletrónica, Automação e de Computadores", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoGestao(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Gestão", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoGestaoDesportiva(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Gestão Desportiva", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoGestaoEquina(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Gestão Equina", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoInformaticaGestao(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Informática de Gestão", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoInstEletricas_DomingosLansario(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Instalações Eléctricas", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoJoalhariaCravador(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Joalhador - Cravador de Pedras", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoLogistica(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Logística (A Partir De 2012/2013)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoMarketing(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Marketing", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoMuseologiaGestaoPatrimonio(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Museologia e Gestão do Património (A Partir De 2012/2013)", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoOpticaOcular(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Óptica Ocular", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoOrganizacaoEventos(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Organização de Eventos", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoProteccaoCivil(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Protecção Civil", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoQuimicaIndustrial(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Química Industrial", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoRecepcao(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Recepção", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoSecretariado(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Secretariado", 10, 3, 2, 5)
    End Sub

    Public Shared Sub CriaNovoCursoTecnicoTurismoAmbientalRural(ByVal NomeProvider As String)
        CriaCursoPeloNome(NomeProvider, "Técnico de Turismo Ambiental e Rural", 10, 3, 2, 5)
    End Sub

    ' What these two check in a course is given nowhere (no subjects or modules are named), so
    ' they change nothing.
    Public Shared Sub VerificaCursoSemMatrizCurricular(ByVal IDCurso As Integer)
    End Sub
#End Region

#Region "Tabelas de referência"
    ''' <summary>Adds the enrolment situation unless one has the abbreviation, and links it to level 2 as CriaNovaSituacaoMatricula does.</summary>
    Public Shared Sub InsereSituacaoMatricula(ByVal Abreviatura As String, ByVal Descricao As String)
        SQL.X(BdItem.SubSonicProvider, "INSERT INTO D_SituacaoMatricula (Abreviatura, Descricao) SELECT @Abreviatura, @Descricao WHERE NOT EXISTS (SELECT 1 FROM D_SituacaoMatricula WHERE Abreviatura = @Abreviatura)",
              SQL.Parameter("Abreviatura", Abreviatura), SQL.Parameter("Descricao", Descricao))
        SQL.X(BdItem.SubSonicProvider, "INSERT INTO D_SituacaoMatriculaNivelEnsino (FK_SituacaoMatricula, FK_NivelEnsino) SELECT PK_SituacaoMatricula, 2 FROM D_SituacaoMatricula WHERE Abreviatura = @Abreviatura AND NOT EXISTS (SELECT 1 FROM D_SituacaoMatriculaNivelEnsino WHERE FK_SituacaoMatricula = D_SituacaoMatricula.PK_SituacaoMatricula AND FK_NivelEnsino = 2)",
              SQL.Parameter("Abreviatura", Abreviatura))
    End Sub

    ''' <summary>Adds the profile unless the key or the name is there (RM_Perfil's keys follow its rows' order).</summary>
    Public Shared Sub CriaPerfil(ByVal IDPerfil As Integer, ByVal Designacao As String)
        SQL.X(BdItem.SubSonicProvider, "INSERT INTO RM_Perfil (Designacao) SELECT @Designacao WHERE NOT EXISTS (SELECT 1 FROM RM_Perfil WHERE PK_Perfil = @IDPerfil OR Designacao = @Designacao)",
              SQL.Parameter("Designacao", Designacao), SQL.Parameter("IDPerfil", IDPerfil))
    End Sub

    Public Shared Sub AlteraNomeOrgaoGestao(ByVal NomeProvider As String, ByVal IDOrgao As Integer, ByVal Descricao As String)
        SQL.X(Cnn(NomeProvider), "UPDATE D_OrgaoGestao SET Descricao = @Descricao WHERE (PK_OrgaoGestao = @IDOrgao)", SQL.Parameter("Descricao", Descricao), SQL.Parameter("IDOrgao", IDOrgao))
    End Sub

    ''' <summary>Adds the management body at its key unless the key or the name is there.</summary>
    Public Shared Sub CriaNovoOrgaoGestao(ByVal NomeProvider As String, ByVal IDOrgao As String, ByVal Descricao As String)
        SQL.X(Cnn(NomeProvider), "IF NOT EXISTS (SELECT 1 FROM D_OrgaoGestao WHERE PK_OrgaoGestao = @IDOrgao OR Descricao = @Descricao) BEGIN SET IDENTITY_INSERT D_OrgaoGestao ON; " &
              "INSERT INTO D_OrgaoGestao (PK_OrgaoGestao, Descricao) VALUES (@IDOrgao, @Descricao); SET IDENTITY_INSERT D_OrgaoGestao OFF; END",
              SQL.Parameter("Descricao", Descricao), SQL.Parameter("IDOrgao", CInt(IDOrgao)))
    End Sub

    ''' <summary>Adds the school administration service at its key unless the key or the name is there.</summary>
    Public Shared Sub CriaNovaDescricaoSAE(ByVal NomeProvider As String, ByVal IDSAE As Integer, ByVal Descricao As String)
        SQL.X(Cnn(NomeProvider), "IF NOT EXISTS (SELECT 1 FROM D_SAE WHERE PK_SAE = @IDSAE OR Descricao = @Descricao) BEGIN SET IDENTITY_INSERT D_SAE ON; " &
              "INSERT INTO D_SAE (PK_SAE, Descricao) VALUES (@IDSAE, @Descricao); SET IDENTITY_INSERT D_SAE OFF; END",
              SQL.Parameter("Descricao", Descricao), SQL.Parameter("IDSAE", IDSAE))
    End Sub

    ''' <summary>Adds the ministry contract type unless its code is there.</summary>
    Public Shared Sub InsereNovoTipoContratoME(ByVal NomeProvider As String, ByVal CodME As Integer, ByVal Descricao As String)
        SQL.X(Cnn(NomeProvider), "INSERT INTO D_TipoContratoMEMISI (CodME, Descricao) SELECT @CodME, @Descricao WHERE NOT EXISTS (SELECT 1 FROM D_TipoContratoMEMISI WHERE CodME = @CodME)",
              SQL.Parameter("CodME", CodME), SQL.Parameter("Descricao", Descricao))
    End Sub

    ''' <summary>Adds the MISI course (CEF, EFA, vocational) unless its code is there.</summary>
    Public Shared Sub InsereNovoCursoMISI(ByVal NomeProvider As String, ByVal CodigoMISI As String, ByVal Descricao As String)
        SQL.X(Cnn(NomeProvider), "INSERT INTO D_CursosCEF_EFA_Prof_MEMISI (CodigoMISI, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) SELECT @CodigoMISI, @Descricao, GETDATE(), @LogVersao, GETDATE(), @LogVersao " &
              "WHERE NOT EXISTS (SELECT 1 FROM D_CursosCEF_EFA_Prof_MEMISI WHERE CodigoMISI = @CodigoMISI)",
              SQL.Parameter("CodigoMISI", CInt(CodigoMISI)), SQL.Parameter("Descricao", Descricao), SQL.Parameter("LogVersao", LogVersaoWeb))
    End Sub

    ''' <summary>Sets the description of the qualitative assessment of that type.</summary>
    Public Shared Sub UpdateAvaliacaoQualitativa(ByVal Tipo As Integer, ByVal Descricao As String, ByVal NomeProvider As String)
        SQL.X(Cnn(NomeProvider), "UPDATE D_AvaliacaoQualitativa SET Descricao = @Descricao WHERE (Tipo = @Tipo)", SQL.Parameter("Descricao", Descricao), SQL.Parameter("Tipo", Tipo))
    End Sub

    ''' <summary>Adds the qualitative assessment of that type (for school 1, as the table's first rows) unless the type is there.</summary>
    Public Shared Sub CriaAvaliacaoQualitativa(ByVal Tipo As Integer, ByVal Descricao As String, ByVal NomeProvider As String)
        SQL.X(Cnn(NomeProvider), "INSERT INTO D_AvaliacaoQualitativa (Tipo, Descricao, FK_Escola) SELECT @Tipo, @Descricao, 1 WHERE NOT EXISTS (SELECT 1 FROM D_AvaliacaoQualitativa WHERE Tipo = @Tipo)",
              SQL.Parameter("Tipo", Tipo), SQL.Parameter("Descricao", Descricao))
    End Sub
#End Region

#Region "MISI e dados dos alunos"
    ''' <summary>Loads the new MISI subjects when the reference subject is missing (through the MISI sheet next to the program).</summary>
    Public Shared Sub VerificaNovasDisciplinas(ByVal NomeProvider As String, ByVal CodigoDiscReferencia As String)
        Actualizacoes_Excel.VerificaNovasDisciplinasMISI(NomeProvider, False, "", CodigoDiscReferencia)
    End Sub

    ''' <summary>Loads the new MISI courses when the reference course code is missing.</summary>
    Public Shared Sub VerificaNovosCursosMISI(ByVal NomeProvider As String, ByVal CodigoCursoReferencia As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_CursoCEF_EFA_Prof_MEMISI FROM D_CursosCEF_EFA_Prof_MEMISI WHERE (CodigoMISI = @Codigo)", SQL.Parameter("Codigo", CInt(CodigoCursoReferencia))).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Excel.VerificaNovosCursosCEF_EFA_Prof_MISI(NomeProvider, False, "")
    End Sub

    ''' <summary>Adds the MISI courses (CEF, EFA, vocational) that the sheet has and the table lacks.</summary>
    Public Shared Sub VerificaExistemNovosCursosCEF_EFA_PROF(ByVal NomeProvider As String)
        Actualizacoes_Excel.VerificaNovosCursosCEF_EFA_Prof_MISI(NomeProvider, False, "")
    End Sub

    ''' <summary>Reloads the MISI schools when the reference school is missing.</summary>
    Public Shared Sub VerificaEscolasMISI(ByVal NomeProvider As String, ByVal CodigoEscolaReferencia As Integer, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_EscolaMISI FROM D_EscolasMISI WHERE (Cod_Escola = @Codigo)", SQL.Parameter("Codigo", CodigoEscolaReferencia)).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Excel.ActualizaEscolasMISI(NomeProvider, VersaoWeb, CaminhoSite)
    End Sub

    ''' <summary>Reloads the MISI school groupings when the reference grouping is missing.</summary>
    Public Shared Sub VerificaAgrupamentosMISI(ByVal NomeProvider As String, ByVal CodigoAgrupamentoReferencia As Integer, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_AgrupamentoMISI FROM D_AgrupamentosMISI WHERE (Cod_Agrupamento = @Codigo)", SQL.Parameter("Codigo", CodigoAgrupamentoReferencia)).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Excel.ActualizaAgrupamentosMISI(NomeProvider, VersaoWeb, CaminhoSite)
    End Sub

    ''' <summary>Fills the MISI list of private schools when it is empty.</summary>
    Public Shared Sub VerificaTabelaEscolasPrivadasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean)
        If SQL.Q(Cnn(NomeProvider), "SELECT TOP 1 PK_EscolasPrivadoMISI FROM D_EscolasPrivadoMISI", SQL.EmptyParam).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Scripts_EscolasPrivadas.ColocaEscolasPrivadasNaTabela(NomeProvider)
    End Sub

    ''' <summary>Reloads the MISI profession classes when the reference class code is missing.</summary>
    Public Shared Sub VerificaClasseProfissaoNovosCodigos(ByVal NomeProvider As String, ByVal CodigoReferencia As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_ClasseProfissaoMISI FROM D_ClasseProfissaoMISI WHERE (CodClasseProf = @Codigo)", SQL.Parameter("Codigo", CodigoReferencia)).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Scripts_Profissoes.ActualizaClassesProfissoes(NomeProvider)
    End Sub

    ''' <summary>Reloads the MISI professions when the reference profession code is missing.</summary>
    Public Shared Sub VerificaProfissoesNovosCodigos(ByVal NomeProvider As String, ByVal CodigoReferencia As String)
        If SQL.Q(Cnn(NomeProvider), "SELECT PK_ProfissaoMISI FROM D_ProfissaoMISI WHERE (CodProf = @Codigo)", SQL.Parameter("Codigo", CodigoReferencia)).Rows.Count <> 0 Then Exit Sub
        Actualizacoes_Scripts_Profissoes.ActualizaProfissoes(NomeProvider)
    End Sub

    ''' <summary>An equivalence mark left empty counts as no equivalence (0).</summary>
    Public Shared Sub VerificaCampoNotaEquivalenciaNulo(ByVal NomeProvider As String)
        SQL.X(Cnn(NomeProvider), "UPDATE M_LinhaMatriculaModulo SET NotaPorEquivalencia = 0 WHERE (NotaPorEquivalencia IS NULL)", SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Fills the new IBAN column from each student's Portuguese bank number (NIB, 21 digits): the
    ''' IBAN is "PT50" followed by the NIB. Other values are left alone.
    ''' </summary>
    Public Shared Sub AtualizaIban(ByVal cnnIdentificacao As String)
        Dim dt As DataTable = SQL.Q(cnnIdentificacao, "SELECT PK_IdentAluno, NIB FROM I_IdentAluno WHERE (NIB IS NOT NULL) AND (IBAN IS NULL)", SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            Dim nib As String = CStr(r("NIB")).Replace(" ", "").Replace(".", "").Replace("-", "")
            If nib.Length <> 21 OrElse Not nib.All(AddressOf Char.IsDigit) Then Continue For
            SQL.X(cnnIdentificacao, "UPDATE I_IdentAluno SET IBAN = @IBAN WHERE (PK_IdentAluno = @PK)", SQL.Parameter("IBAN", "PT50" & nib), SQL.Parameter("PK", r("PK_IdentAluno")))
        Next
    End Sub

    ''' <summary>
    ''' The timetable-import map of teachers (H_CorrespondenciasHorariosProfissional, see
    ''' Profissional.BdMapBase) is now kept under "Professores" alone, for every school year: when
    ''' there is no such row, the newest per-year row ("Professores" and the year) takes that key.
    ''' </summary>
    Public Shared Sub RemoveAnoLetivoCorrespondenciasHorariosProfessor(ByVal NomeProvider As String)
        If Not VerificaExisteTabela("H_CorrespondenciasHorariosProfissional", NomeProvider) Then Exit Sub
        Dim dt As DataTable = SQL.Q(Cnn(NomeProvider), "SELECT PK_ProgressoImportacao, Item FROM H_CorrespondenciasHorariosProfissional WHERE (Item LIKE @Prefixo) ORDER BY PK_ProgressoImportacao DESC",
                                    SQL.Parameter("Prefixo", "Professores%"))
        Dim porAno = dt.AsEnumerable().Where(Function(r) CStr(r("Item")).Length > 11 AndAlso CStr(r("Item")).Substring(11).All(AddressOf Char.IsDigit)).ToList()
        If porAno.Count = 0 OrElse dt.AsEnumerable().Any(Function(r) CStr(r("Item")) = "Professores") Then Exit Sub
        SQL.X(Cnn(NomeProvider), "UPDATE H_CorrespondenciasHorariosProfissional SET Item = @Item WHERE (PK_ProgressoImportacao = @PK)",
              SQL.Parameter("Item", "Professores"), SQL.Parameter("PK", porAno(0)("PK_ProgressoImportacao")))
    End Sub

    ' The lists and rules behind these steps are given nowhere (the new parish codes, the new ENES
    ' codes, which lines, summaries or documents are wrong), so they change nothing.
    Public Shared Sub CheckNovasFreguesiasMISI(ByVal NomeProvider As String, ByVal CodigoFreguesiaReferencia As String)
    End Sub

    Public Shared Sub CheckNovasFreguesiasMISI_V256(ByVal NomeProvider As String, ByVal CodigoFreguesiaReferencia As String)
    End Sub

    Public Shared Sub AtualizaCodigosENES(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub RectificaSituacaoLinhaMatriculaModulosRepetidos()
    End Sub


    Public Shared Sub VerificaSituacaoSinteses()
    End Sub

    Public Shared Sub VerificaTipoDocIdentAlunos(ByVal NomeProvider As String)
    End Sub
#End Region

End Class
