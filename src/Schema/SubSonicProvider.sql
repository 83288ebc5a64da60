-- Schema of the SubSonicProvider database (SQL Server, T-SQL): the tables that the jobs use.
-- Tables and columns that the update steps create (CriaTabela, CriaCampo) are left to them.

CREATE TABLE [dbo].[A_SumarioApoioIndividualMotivoNaoNumerado] (
    [PK_SumarioApoioIndividualMotivoNaoNumerado] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Sumario] INT NULL,
    [FK_Motivo] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[C_AreaFormacao] (
    [PK_AreaFormacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_SistemaEnsino] INT NULL,
    [Designacao] VARCHAR(250) NOT NULL,
    [CodigoME] NVARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[C_AreaFormacaoMISI] (
    [PK_AreaFormacaoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodigoMisi] INT NOT NULL,
    [Designacao] VARCHAR(100) NULL
)
GO

CREATE TABLE [dbo].[C_ComponenteFormacao] (
    [PK_ComponenteFormacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(100) NOT NULL,
    [Abreviatura] VARCHAR(50) NOT NULL,
    [Ordem] INT NULL
)
GO

CREATE TABLE [dbo].[C_ComponenteFormacaoDordaZo] (
    [PK_ComponenteFormacaoDordaZo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ComponenteFormacao] INT NOT NULL,
    [IDComponenteDordaZo] INT NOT NULL
)
GO

CREATE TABLE [dbo].[C_Curso] (
    [PK_Curso] INT IDENTITY(5359,1) NOT NULL PRIMARY KEY,
    [Nome] VARCHAR(200) NOT NULL,
    [Abreviatura] VARCHAR(50) NULL,
    [AnoInicial] INT NOT NULL DEFAULT ((1)),
    [Duracao] INT NOT NULL DEFAULT ((1)),
    [FK_SistemaEnsino] INT NOT NULL,
    [FK_NivelEnsino] INT NOT NULL,
    [FK_TipoAvaliacao] INT NOT NULL,
    [FK_TipologiaCurso] INT NOT NULL,
    [FK_AreaFormacao] INT NOT NULL,
    [FK_AreaFormacaoMisi] INT NULL,
    [SaidaProfissional] VARCHAR(100) NULL,
    [FamiliaProfissional] VARCHAR(100) NULL,
    [Portaria] VARCHAR(200) NULL,
    [DataPortaria] VARCHAR(100) NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [CursoComUC] BIT NULL
)
GO

CREATE TABLE [dbo].[C_CursoDordaZo] (
    [PK_CursoDordaZo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Curso] INT NOT NULL,
    [FK_SistemaEnsino] INT NOT NULL,
    [IdCursoDordaZo] INT NOT NULL
)
GO

CREATE TABLE [dbo].[C_Disciplina] (
    [PK_Disciplina] INT IDENTITY(912,1) NOT NULL PRIMARY KEY,
    [NomeExtenso] VARCHAR(255) NOT NULL,
    [NomeReduzido] VARCHAR(50) NULL,
    [Sigla] VARCHAR(50) NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [CodigoInternoDiscipExtra] VARCHAR(50) NULL
)
GO

-- The subjects at the keys that the code names (the Disciplina enum of KeysAPI.vb), which the update steps' course plans use;
-- the subjects that the steps create follow them.
SET IDENTITY_INSERT [dbo].[C_Disciplina] ON;
INSERT INTO [dbo].[C_Disciplina] ([PK_Disciplina], [NomeExtenso]) VALUES (578, 'Português'), (399, 'Inglês (Continuação)'), (331, 'Francês (Continuação)'), (274, 'Espanhol (Continuação)'), (17, 'Alemão (Continuação)'), (401, 'Inglês (Iniciação)'), (333, 'Francês (Iniciação)'), (275, 'Espanhol (Iniciação)'), (20, 'Alemão (Iniciação)'), (63, 'Área de Integração'), (241, 'Educação Física'), (810, 'TIC'), (461, 'Matemática'), (316, 'Física e Química'), (870, 'Estudo do Movimento'), (631, 'Psicologia'), (376, 'História da Cultura e das Artes'), (354, 'Geometria Descritiva'), (81, 'Biologia'), (641, 'Química'), (345, 'Geografia'), (693, 'Sociologia'), (314, 'Física'), (234, 'Economia'), (634, 'Psicologia e Sociologia'), (83, 'Biologia e Geologia'), (219, 'Direito'), (876, 'Teoria e Análise Musical'), (877, 'Física do Som'), (228, 'Dramaturgia'), (323, 'Formação em Contexto de Trabalho');
SET IDENTITY_INSERT [dbo].[C_Disciplina] OFF;
GO

CREATE TABLE [dbo].[C_DisciplinaDordaZo] (
    [PK_DisciplinaDordaZo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Disciplina] INT NOT NULL,
    [IdDisciplinaDordaZo] VARCHAR(50) NOT NULL
)
GO

CREATE TABLE [dbo].[C_DistribuicaoCurricular] (
    [PK_DistribuicaoCurricular] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_MatrizCurricular] INT NOT NULL,
    [Ano] INT NOT NULL,
    [Ordem] INT NULL,
    [CargaHorariaMaxima] INT NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[C_GrupoOpcaoDisciplinar] (
    [PK_GrupoOpcaoDisciplinar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(255) NOT NULL,
    [Abreviatura] VARCHAR(255) NULL,
    [Minimo] INT NULL,
    [Maximo] INT NULL
)
GO

CREATE TABLE [dbo].[C_GrupoOpcaoDisciplinarDordaZo] (
    [PK_GrupoOpcaoDisciplinarDordaZo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_GrupoOpcaoDisciplinar] INT NOT NULL,
    [IdGrupoDisciplinarDordaZo] INT NOT NULL
)
GO

CREATE TABLE [dbo].[C_MatrizCurricular] (
    [PK_MatrizCurricular] INT IDENTITY(2408,1) NOT NULL PRIMARY KEY,
    [FK_Curso] INT NOT NULL,
    [Ordem] INT NOT NULL,
    [CargaHorariaTotal] FLOAT NULL,
    [FK_Disciplina] INT NOT NULL,
    [FK_GrupoOpcaoDisciplinar] INT NULL,
    [FK_ComponenteFormacao] INT NOT NULL,
    [TemAvaliacaoExterna] BIT NOT NULL DEFAULT ((0)),
    [FK_TipoAvaliacao] INT NOT NULL DEFAULT ((0)),
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[C_ModuloCurricular] (
    [PK_ModuloCurricular] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Numero] INT NULL,
    [Codigo] VARCHAR(50) NULL,
    [Designacao] VARCHAR(255) NULL,
    [CargaHoraria] FLOAT NULL,
    [NaoEditavel] BIT NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [AnoLetivoDeInicio] INT NULL,
    [AnoLetivoDeTermo] INT NULL,
    [DoTipoUC] BIT NULL,
    [PontosUC] FLOAT NULL
)
GO

CREATE TABLE [dbo].[C_ModuloCurricularDordaZo] (
    [PK_ModuloCurricularDordaZo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ModuloCurricular] INT NOT NULL,
    [IdModuloDordaZo] INT NOT NULL
)
GO

CREATE TABLE [dbo].[C_ModuloCurricularExtensao] (
    [PK_ModuloCurricularExtensao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_Modulo] INT NULL,
    [AnoLetivoInicial] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[C_ModuloDisciplina] (
    [PK_ModuloDisciplina] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ModuloCurricular] INT NULL,
    [FK_MatrizCurricular] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[C_NivelEnsino] (
    [PK_NivelEnsino] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(255) NOT NULL,
    [Abreviatura] VARCHAR(100) NOT NULL,
    [Tipo] VARCHAR(50) NULL,
    [Ordem] INT NULL
)
GO

CREATE TABLE [dbo].[C_SistemaEnsino] (
    [PK_SistemaEnsino] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(100) NOT NULL
)
GO

-- The professional system, at the key that the professional course lists and the update steps' courses use.
SET IDENTITY_INSERT [dbo].[C_SistemaEnsino] ON;
INSERT INTO [dbo].[C_SistemaEnsino] ([PK_SistemaEnsino], [Designacao]) VALUES (2, 'Profissional');
SET IDENTITY_INSERT [dbo].[C_SistemaEnsino] OFF;
GO

CREATE TABLE [dbo].[C_TipoAvaliacao] (
    [PK_TipoAvaliacao] INT NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(50) NOT NULL
)
GO

CREATE TABLE [dbo].[C_TipologiaCurso] (
    [PK_TipologiaCurso] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(50) NOT NULL
)
GO

CREATE TABLE [dbo].[D_AgrupamentosMISI] (
    [PK_AgrupamentoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Cod_Agrupamento] INT NULL,
    [Nome_Agrupamento] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_AnoLectivo] (
    [PK_AnoLectivo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [Ano] INT NULL,
    [AnoLectivo] VARCHAR(50) NULL,
    [Activo] BIT NULL,
    [PeriodoActivo] INT NULL,
    [P1DataInicio] DATETIME NULL,
    [P1DataFim] DATETIME NULL,
    [P2DataInicio] DATETIME NULL,
    [P2DataFim] DATETIME NULL,
    [P3DataInicio] DATETIME NULL,
    [P3DataFim] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [ValorMaximoFaltasParaNotas] FLOAT NULL,
    [BloquearNumOrdemTurma] BIT NULL
)
GO

CREATE TABLE [dbo].[D_AnoLectivoTempoLectivo] (
    [PK_AnoLectivoTempoLectivo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_AnoLectivo] INT NULL,
    [Tempo] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraTermo] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_AnoLectivoTempoLectivoTurma] (
    [PK_AnoLectivoTempoLectivo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_AnoLectivo] INT NULL,
    [Tempo] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraTermo] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(100) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(100) NULL,
    [FK_TurmaSeAplicavel] INT NULL
)
GO

CREATE TABLE [dbo].[D_ArquivoIdentificacao] (
    [PK_ArquivoIdentificacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Arquivo_Dordazo] INT NULL,
    [Distrito] VARCHAR(255) NULL,
    [Descr] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_ClasseProfissaoMISI] (
    [PK_ClasseProfissaoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodClasseProf] VARCHAR(50) NULL,
    [Classe_Profissao] VARCHAR(255) NULL,
    [IDDordazo] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_ConcelhosMISI] (
    [PK_ConcelhosMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodConc] VARCHAR(50) NULL,
    [Concelho] VARCHAR(255) NULL,
    [ConcelhoAscii] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_Configuracao] (
    [PK_Configuracao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [NumeroNaPautaProcesso] BIT NULL,
    [TotalFaltasPorAnoLectivo] BIT NULL,
    [ServidorGestRec] VARCHAR(50) NULL,
    [SMTP] VARCHAR(50) NULL,
    [LoginSMTP] VARCHAR(50) NULL,
    [PasswSMTP] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [AutorizacaoNotasPeloDT] BIT NULL,
    [UsaObjetivosDeAvaliacao] BIT NULL,
    [TipoMXPortaria235] INT NULL
)
GO

CREATE TABLE [dbo].[D_DisciplinaTurmaMISIAlunos] (
    [PK_DisciplinaTurmaMISIAlunos] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NULL,
    [FK_OfertaCurricular] INT NULL,
    [FK_MatrizCurricular] INT NULL,
    [FK_Matricula] INT NULL,
    [ParametroDisciplina] VARCHAR(100) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[D_DistritosMISI] (
    [PK_DistritosMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodDist] VARCHAR(50) NULL,
    [Distrito] VARCHAR(255) NULL,
    [DistritoAscii] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_EncarregadoEducacao] (
    [PK_EncarregadoEducacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Tipo] INT NULL,
    [Nome] VARCHAR(255) NULL,
    [Residencia] VARCHAR(255) NULL,
    [FK_CodigoPostal] INT NULL,
    [Telefone] VARCHAR(50) NULL,
    [Telemovel] VARCHAR(50) NULL,
    [Fax] VARCHAR(50) NULL,
    [Email] VARCHAR(255) NULL,
    [TipoDocumentoIdentificacao] INT NULL,
    [Sexo] VARCHAR(10) NULL,
    [EmailInstitucional] VARCHAR(500) NULL,
    [IgnoraSincronizacao] BIT NULL,
    [CodigoEnquadramento] VARCHAR(100) NULL,
    [PlataformaConsentimento] VARCHAR(2000) NULL
)
GO

CREATE TABLE [dbo].[D_EscolasMISI] (
    [PK_EscolaMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Cod_Escola] INT NULL,
    [Agrup_ID] INT NULL,
    [Nome] VARCHAR(255) NULL,
    [Sede] VARCHAR(255) NULL,
    [Freguesia] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_EscolasPrivadoMISI] (
    [PK_EscolasPrivadoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Codigo] VARCHAR(50) NULL,
    [Designacao] VARCHAR(255) NULL,
    [DRE] VARCHAR(100) NULL
)
GO

CREATE TABLE [dbo].[D_FeriadosAnoLetivo] (
    [PK_FeriadosAnoLetivo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AnoLetivo] INT NULL,
    [Descricao] VARCHAR(255) NULL,
    [Dia] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[D_FormacaoAcademicaMISI] (
    [PK_FormacaoAcademicaMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodFormacao] INT NULL,
    [FormacaoAcademica] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_FreguesiasMISI] (
    [PK_FreguesiasMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodFreg] VARCHAR(50) NULL,
    [Freguesia] VARCHAR(255) NULL,
    [FreguesiaAscii] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_LogAlteracaoModulos] (
    [FK_Modulo] INT NULL,
    [NumeroAntigo] INT NULL,
    [CodigoAntigo] VARCHAR(50) NULL,
    [DescricaoAntiga] VARCHAR(255) NULL,
    [AnoLetivoInicioAntigo] INT NULL,
    [AnoLetivoTermoAntigo] INT NULL,
    [NumeroNovo] INT NULL,
    [CodigoNovo] VARCHAR(50) NULL,
    [DescricaoNova] VARCHAR(255) NULL,
    [AnoLetivoInicioNovo] INT NULL,
    [AnoLetivoTermoNovo] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_LogVersao] (
    [PK_LogVersao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [Dia] DATETIME NULL,
    [Versao] VARCHAR(50) NULL,
    [LogURL] VARCHAR(200) NULL,
    [Erro] VARCHAR(2000) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[D_NacionalidadeMISI] (
    [PK_NacionalidadeMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Sigla] VARCHAR(50) NULL,
    [Nacionalidade] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_NomeAnoEscolar] (
    [PK_NomeAnoEscolar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] VARCHAR(10) NULL,
    [OrdemNoNivel] INT NULL,
    [FK_NivelEnsino] INT NULL
)
GO

-- The school years at the keys the code compares by: key k is year k - 4 (14, 15 and 16 are 10, 11 and 12).
SET IDENTITY_INSERT [dbo].[D_NomeAnoEscolar] ON;
INSERT INTO [dbo].[D_NomeAnoEscolar] ([PK_NomeAnoEscolar], [Designacao]) VALUES (5, '1'), (6, '2'), (7, '3'), (8, '4'), (9, '5'), (10, '6'), (11, '7'), (12, '8'), (13, '9'), (14, '10'), (15, '11'), (16, '12');
SET IDENTITY_INSERT [dbo].[D_NomeAnoEscolar] OFF;
-- The course lists read the professional years' order in their level (10, 11, 12).
UPDATE [dbo].[D_NomeAnoEscolar] SET [OrdemNoNivel] = [PK_NomeAnoEscolar] - 4 WHERE [PK_NomeAnoEscolar] IN (14, 15, 16);
GO

CREATE TABLE [dbo].[D_ParentescoMISI] (
    [ID] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodPar] INT NULL,
    [Parentesco] VARCHAR(255) NULL,
    [IDDordazo] INT NULL
)
GO

CREATE TABLE [dbo].[D_ProfissaoMISI] (
    [PK_ProfissaoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodProf] VARCHAR(50) NULL,
    [Profissao] VARCHAR(255) NULL,
    [Classe_id] VARCHAR(50) NULL,
    [IDDordazoN] INT NULL,
    [IDDordazoT] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_ProfissoesExemplosMISI] (
    [PK_ProfissoesExemplosMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Prof_5] VARCHAR(50) NULL,
    [Profissao] VARCHAR(255) NULL,
    [ID_Prof_4] VARCHAR(50) NULL,
    [ID_Prof_2] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_SistemaSaude] (
    [PK_SistemaSaude] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Codigo_SistemaSaude_Dordazo] INT NULL,
    [Nome] VARCHAR(255) NULL,
    [Sigla] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_SituacaoEmpregoMISI] (
    [PK_SituacaoEmpregoMISI] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodSitEmp] INT NULL,
    [SituacaoEmp] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_SituacaoMatricula] (
    [PK_SituacaoMatricula] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Abreviatura] VARCHAR(50) NULL,
    [Descricao] VARCHAR(255) NULL
)
GO

-- The enrolment situations that the code compares by key (1 a line in good standing, 2 AM, 3 TR, 4 EF, 5 NF);
-- then 6 MT and 7 F, which the update steps add when missing, and 8 AB, which FCTService and the print modules look up
-- by its abbreviation and no step adds. All are of the professional level (2), as the steps link theirs.
INSERT INTO [dbo].[D_SituacaoMatricula] ([Abreviatura], [Descricao]) VALUES ('M', 'Matriculado'), ('AM', 'Anulou a Matrícula'), ('TR', 'Transferido'), ('EF', 'Excluído por Faltas'), ('NF', 'Não Frequenta')
GO
INSERT INTO [dbo].[D_SituacaoMatricula] ([Abreviatura], [Descricao]) VALUES ('MT', 'Mudou de Turma'), ('F', 'Falecido'), ('AB', 'Abandono')
GO

CREATE TABLE [dbo].[D_SituacaoMatriculaNivelEnsino] (
    [PK_SituacaoMatriculaNivelEnsino] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_SituacaoMatricula] INT NULL,
    [FK_NivelEnsino] INT NULL
)
GO
INSERT INTO [dbo].[D_SituacaoMatriculaNivelEnsino] ([FK_SituacaoMatricula], [FK_NivelEnsino]) VALUES (1, 2), (2, 2), (3, 2), (4, 2), (5, 2), (6, 2), (7, 2), (8, 2)
GO

CREATE TABLE [dbo].[D_TipoAbonoFamilia] (
    [PK_TipoAbonoFamilia] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Tipo] INT NULL,
    [Descricao] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_TipoFalta] (
    [PK_TipoFalta] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TipoFalta] INT NULL,
    [Letra] VARCHAR(50) NULL,
    [Descricao] VARCHAR(255) NULL
)
GO

-- The kinds of absence at the keys the code compares by, each key its TipoFalta code (1 I, 2 M, 3 D, 4 J);
-- the update steps add 5 P.
INSERT INTO [dbo].[D_TipoFalta] ([TipoFalta], [Letra], [Descricao]) VALUES (1, 'I', 'Injustificada'), (2, 'M', 'Material'), (3, 'D', 'Disciplinar'), (4, 'J', 'Justificada')
GO

CREATE TABLE [dbo].[D_TipoTransporte] (
    [PK_TipoTransporte] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Codigo_Transporte_Dordazo] VARCHAR(50) NULL,
    [Ordem] INT NULL,
    [Designacao] VARCHAR(255) NULL,
    [ID_DAPP] INT NULL
)
GO

CREATE TABLE [dbo].[D_TipoVacina] (
    [PK_TipoVacina] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Vacina] VARCHAR(50) NULL,
    [Obrigatoria] BIT NULL,
    [ID_Utilizador] INT NULL,
    [ID_Posto] INT NULL,
    [Data_Hora_Alt] DATETIME NULL
)
GO

CREATE TABLE [dbo].[D_Turma] (
    [PK_Turma] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Fk_Ano] INT NOT NULL,
    [AnoLectivo] INT NOT NULL,
    [Designacao] NVARCHAR(50) NOT NULL,
    [NumeroOfertaCurso] INT NOT NULL,
    [Fk_ProfessorDirectorTurma] INT NOT NULL,
    [Fk_ProfessorDirectorCurso] INT NOT NULL,
    [CreatedOn] DATETIME NOT NULL,
    [CreatedBy] VARCHAR(MAX) NOT NULL,
    [ModifiedOn] DATETIME NOT NULL,
    [ModifiedBy] VARCHAR(MAX) NOT NULL,
    [DTDiaSemanaAtende] INT NOT NULL,
    [Fk_TempoLectivoDTTempoAtende] INT NOT NULL,
    [Fk_EscolaAgrupamento] INT NOT NULL,
    [ExportarTurmaParaMISI] BIT NOT NULL,
    [ExportarFSE] BIT NOT NULL,
    [Fk_ProfessorDirectorCurso_Deleted] INT NOT NULL,
    [Fk_ProfessorDirectorTurma_Deleted] INT NOT NULL
)
GO

CREATE TABLE [dbo].[D_VersaoWeb] (
    [PK_VersaoWeb] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [Versao] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[H_HorarioProfessores] (
    [PK_HorarioProfessores] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_HorarioDatas] INT NOT NULL,
    [FK_Professor] INT NOT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_DistribuicaoModulo] (
    [PK_DistribuicaoModulo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_OfertaCurricular] INT NULL,
    [FK_ModuloCurricular] INT NULL,
    [Ordem] INT NULL,
    [Precedencia] INT NULL,
    [Numero] INT NULL,
    [CargaHoraria] FLOAT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[M_FCTPraticaSimuladaEstagio] (
    [PK_FCTPraticaSimuladaEstagio] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatriculaModulo] INT NULL,
    [HorasPS] FLOAT NULL,
    [NotaPS] FLOAT NULL,
    [DataNotaPS] DATETIME NULL,
    [HorasEstagio] FLOAT NULL,
    [NotaEstagio] FLOAT NULL,
    [DataNotaEstagio] DATETIME NULL,
    [HorasAno] FLOAT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_Habilitacao] (
    [PK_Habilitacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Matricula] INT NULL,
    [PAP] FLOAT NULL,
    [FCT] FLOAT NULL,
    [MCD] FLOAT NULL,
    [MediaCurso] FLOAT NULL,
    [DataCartaCurso] DATETIME NULL,
    [MediaAcessoES] FLOAT NULL,
    [TermoLivro] VARCHAR(50) NULL,
    [TermoFolha] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [CertificadoDiplomaDL54] BIT NULL
)
GO

CREATE TABLE [dbo].[M_LinhaMatricula] (
    [PK_LinhaMatricula] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Matricula] INT NULL,
    [FK_OfertaTurno] INT NULL,
    [FK_SituacaoMatricula] INT NULL,
    [DataSituacao] DATETIME NULL,
    [ClassificacaoFinal] FLOAT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [ObservacoesClassifDisciplina] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[M_LinhaMatriculaFalta] (
    [PK_LinhaMatriculaFalta] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatricula] INT NULL,
    [DataFalta] DATETIME NULL
)
GO

CREATE TABLE [dbo].[M_LinhaMatriculaModulo] (
    [PK_LinhaMatriculaModulo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatricula] INT NULL,
    [FK_DistribuicaoModulo] INT NULL,
    [Nota] FLOAT NULL,
    [DataNota] DATETIME NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [NotaProvisoria] FLOAT NULL,
    [DataNotaProvisoria] DATETIME NULL,
    [AutorizouNota] BIT NULL,
    [DataAutorizouNota] DATETIME NULL,
    [UtilizadorAutorizouNota] VARCHAR(100) NULL,
    [TemCargaHorariaFCTIndividual] BIT NULL,
    [ValorCargaHorariaFCTIndividual] FLOAT NULL
)
GO

CREATE TABLE [dbo].[M_LinhaMatriculaRegistoAvaliacao] (
    [PK_LinhaMatriculaRegistoAvaliacao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatricula] INT NULL,
    [DataAvaliacao] DATETIME NULL,
    [TipoAvaliacao] VARCHAR(255) NULL,
    [Nota] FLOAT NULL,
    [Comentarios] VARCHAR(255) NULL,
    [FK_Professor] INT NULL
)
GO

CREATE TABLE [dbo].[M_Matricula] (
    [PK_Matricula] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Aluno] INT NULL,
    [NumeroOrdemTurma] INT NULL,
    [EncarregadoEducacao] INT NULL,
    [Observacoes] VARCHAR(MAX) NULL,
    [AutorizaSairLivre] BIT NULL,
    [AutorizaSairAlmoco] BIT NULL,
    [AutorizaSairTempo] BIT NULL,
    [TrabalhadorEstudante] BIT NULL,
    [EscalaoAse] VARCHAR(50) NULL,
    [UsaTransporte] BIT NULL,
    [FK_ContratoME] INT NULL,
    [Zona] INT NULL,
    [TemComputador] BIT NULL,
    [TemInternet] BIT NULL,
    [HorasApoio] FLOAT NULL,
    [AbandonouApoio] BIT NULL,
    [ActividadeOrientacao] BIT NULL,
    [HorasActividade] FLOAT NULL,
    [CreatedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL,
    [AlunoRepetente] BIT NULL,
    [NumeroALPortalMatriculas] VARCHAR(50) NULL,
    [HabilitacaoPrincipalSeNecessario] BIT NULL,
    [DataAlteracaoEscalao] DATETIME NULL,
    [AgrupadorDeMatricula] VARCHAR(150) NULL
)
GO

CREATE TABLE [dbo].[M_OfertaCurricular] (
    [PK_OfertaCurricular] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_DistribuicaoCurricular] INT NULL,
    [CargaHoraria] FLOAT NULL,
    [Ordem] INT NULL,
    [NumMaximoFaltas] FLOAT NULL,
    [FK_Turma] INT NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[M_OfertaCurricularDordaZo] (
    [PK_OfertaCurricularDordazo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_CursoDordaZo] INT NOT NULL,
    [AnoInicial] INT NOT NULL,
    [TurmaAno1] INT NOT NULL,
    [TurmaAno2] INT NOT NULL,
    [TurmaAno3] INT NOT NULL
)
GO

CREATE TABLE [dbo].[M_OfertaTurno] (
    [PK_OfertaTurno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_OfertaCurricular] INT NULL,
    [Numero] INT NULL
)
GO

CREATE TABLE [dbo].[M_PeriodosFCT] (
    [PK_PeriodosFCT] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NOT NULL,
    [NomePeriodo] VARCHAR(255) NOT NULL,
    [Inicio] DATETIME NULL,
    [Termo] DATETIME NULL,
    [Ordem] INT NOT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_PlanificacaoCurso] (
    [PK_PlanificacaoCurso] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma1] INT NULL,
    [FK_Turma2] INT NULL,
    [FK_Turma3] INT NULL,
    [NomePlanificacao] VARCHAR(255) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_PlanificacaoCursoHoras] (
    [PK_PlanificacaoCursoHoras] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_PlanificacaoCurso] INT NULL,
    [FK_MatrizCurricular] INT NULL,
    [FK_DistribuicaoModulo1] INT NULL,
    [FK_DistribuicaoModulo2] INT NULL,
    [FK_DistribuicaoModulo3] INT NULL,
    [FK_Modulo] INT NULL,
    [Horas1Ano1P] FLOAT NULL,
    [Horas1Ano2P] FLOAT NULL,
    [Horas1Ano3P] FLOAT NULL,
    [Tempos1Ano1P] FLOAT NULL,
    [Tempos1Ano2P] FLOAT NULL,
    [Tempos1Ano3P] FLOAT NULL,
    [Horas2Ano1P] FLOAT NULL,
    [Horas2Ano2P] FLOAT NULL,
    [Horas2Ano3P] FLOAT NULL,
    [Tempos2Ano1P] FLOAT NULL,
    [Tempos2Ano2P] FLOAT NULL,
    [Tempos2Ano3P] FLOAT NULL,
    [Horas3Ano1P] FLOAT NULL,
    [Horas3Ano2P] FLOAT NULL,
    [Horas3Ano3P] FLOAT NULL,
    [Tempos3Ano1P] FLOAT NULL,
    [Tempos3Ano2P] FLOAT NULL,
    [Tempos3Ano3P] FLOAT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_ProfessorTurno] (
    [PK_ProfessorTurno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_OfertaTurno] INT NULL,
    [FK_Professor] INT NULL,
    [Inicio] DATETIME NULL,
    [Fim] DATETIME NULL,
    [Activo] BIT NULL,
    [FK_ProfessorSubstitui] INT NULL,
    [CreatedOn] DATETIME NOT NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[M_TempoTipoFalta] (
    [PK_TempoTipoFalta] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatriculaFalta] INT NULL,
    [Fk_TipoFalta] INT NULL,
    [Tempo] INT NULL,
    [FK_MotivoJustificacaoFalta] INT NULL,
    [IdSincro] INT NULL,
    [FK_ProfessorSumario] INT NULL,
    [HoraInicio] VARCHAR(10) NULL,
    [HoraTermo] VARCHAR(10) NULL
)
GO

CREATE TABLE [dbo].[M_Turma] (
    [PK_Turma] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Ano] INT NULL,
    [AnoLectivo] INT NULL,
    [Designacao] VARCHAR(50) NULL,
    [NumeroOfertaCurso] INT NULL,
    [FK_ProfessorDirectorTurma] INT NULL,
    [FK_ProfessorDirectorCurso] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[P_Professor] (
    [PK_Professor] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Nome] VARCHAR(255) NULL,
    [NomeReduzido] VARCHAR(50) NULL,
    [NumeroContribuinte] VARCHAR(50) NULL,
    [Email] VARCHAR(255) NULL,
    [Apagado] BIT NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL DEFAULT (getdate()),
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL DEFAULT (getdate()),
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorAgenda] (
    [PK_ProfessorAgenda] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NULL,
    [FK_Professor] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_AnoLectivoTempoLectivo] INT NULL,
    [Data] DATETIME NULL
)
GO

-- The documents of the SisoDb stand-in (src/SisoDB.vb keeps its models in the main database).
CREATE TABLE [dbo].[SisoDocuments] (
    [StructureName] NVARCHAR(200) NOT NULL,
    [StructureId] INT NOT NULL,
    [Json] NVARCHAR(MAX) NOT NULL,
    PRIMARY KEY ([StructureName], [StructureId])
)
GO

CREATE TABLE [dbo].[T_CODIGOS_POSTAIS] (
    [ID] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [IDCodigoPostal_Dordazo] INT NULL,
    [Codigo] VARCHAR(50) NULL,
    [CP3] VARCHAR(50) NULL,
    [Localidade] VARCHAR(255) NULL,
    [Antigos] BIT NULL
)
GO


-- Created here in full (Cursos_Ufcd_Profissional's columns): the update step that creates it
-- (CriaTabela) leaves out UC and PontosDeCredito, which the steps 2012.696/697 write and no step adds.
CREATE TABLE [dbo].[C_Cursos_UFCD_Profissional] (
    [PK_Curso_UFCD_Profissional] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CodigoUFCD] VARCHAR(50) NULL,
    [UFCD] VARCHAR(255) NULL,
    [CargaHorariaUnidade] FLOAT NULL,
    [CodigoReferencia] VARCHAR(50) NULL,
    [CodigoArea] VARCHAR(50) NULL,
    [Area] VARCHAR(255) NULL,
    [Referencial] VARCHAR(255) NULL,
    [NivelQNQ] VARCHAR(100) NULL,
    [NivelQEQ] VARCHAR(100) NULL,
    [Componente] VARCHAR(100) NULL,
    [Sigla] VARCHAR(100) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(100) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(100) NULL,
    [RegistoManual] BIT NULL,
    [UC] BIT NULL,
    [PontosDeCredito] FLOAT NULL
)
GO

-- Created here in full (the update steps' columns, then the record class's): the steps that create
-- these tables (CriaTabela) leave out D_ProtocoloEmpresa.FK_Protocolo (ProtocoloEmpresa), and
-- M_ImportacaoProposta's DeletedOn, DeletedBy, PropostaIntercalar and M_ImportacaoPropostaAlteracao's
-- DeletedOn, DeletedBy (ImportacaoPropostum, ImportacaoPropostaAlteracao), which no step adds.
CREATE TABLE [dbo].[D_ProtocoloEmpresa] (
    [PK_ProtocoloEmpresa] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Empresa] INT NULL,
    [AnoLectivo] INT NULL,
    [Clausula] VARCHAR(255) NULL,
    [TituloClausula] VARCHAR(255) NULL,
    [Contrato] TEXT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Protocolo] INT NULL
)
GO

CREATE TABLE [dbo].[M_ImportacaoProposta] (
    [PK_ImportacaoProposta] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NULL,
    [FK_MomentoProposta] INT NULL,
    [DataReuniao] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(255) NULL,
    [PropostaIntercalar] BIT NULL
)
GO

CREATE TABLE [dbo].[M_ImportacaoPropostaAlteracao] (
    [PK_ImportacaoPropostaAlteracao] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ImportacaoProposta] INT NULL,
    [FK_Professor] INT NULL,
    [DataReuniaoAlterada] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(255) NULL
)
GO

-- Created here in full (as FazActualizacoesWeb leaves them, then the record class's columns that no
-- update step adds): M_ActasDireccaoCursoOutrosElementos, D_ApagouFaltaAluno, M_EquipaPedagSinteseAvalIntercalar, M_EquipaPedagSinteseIntercalar, M_EquipaPedagogicaActas, M_EquipaPedagogicaActasOutrosElementos, M_EquipaPedagogicaActasTurmas, M_HabilitacaoDisciplina, H_HorarioDatas, D_InteracaoSIGELOG, M_LinhaMatricModuloHistorico, M_ModuloConcluido, M_ModulosFCTPeso, P_ProfessorSinteseFaltaIntercalar, P_ProfessorSinteseIntercalar, P_ProfessorSumario, P_ProfessorSumarioApagado, P_ProfessorSumarioLog, A_SumarioApoioIndividual, A_SumarioFaltaApoioIndividual.
CREATE TABLE [dbo].[M_ActasDireccaoCursoOutrosElementos] (
    [PK_ActaDireccaoCursoOutrosElementos] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ActaDireccaoCurso] INT NULL,
    [Disciplina] VARCHAR(255) NULL,
    [Professor] VARCHAR(255) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Utilizador] INT NULL,
    [EMail] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[D_ApagouFaltaAluno] (
    [PK_ApagouFaltaAluno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatriculaFalta] INT NULL,
    [FK_TempoTipoFalta] INT NULL,
    [FK_TipoFalta] INT NULL,
    [Tempo] INT NULL,
    [FK_LinhaMatricula] INT NULL,
    [DataFalta] DATETIME NULL,
    [TipoPrograma] VARCHAR(255) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_MotivoJustificacaoFalta] INT NULL,
    [FK_ProfessorSumario] INT NULL,
    [HoraInicio] VARCHAR(10) NULL,
    [HoraTermo] VARCHAR(10) NULL
)
GO

CREATE TABLE [dbo].[M_EquipaPedagSinteseAvalIntercalar] (
    [PK_EquipaPedagSinteseAvalIntercalar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_EquipaPedagSinteseIntercalar] INT NULL,
    [FK_AvaliacaoQualitativa] INT NULL,
    [DescrAvaliacaoQualitativa] VARCHAR(200) NULL,
    [FK_TipoAvaliacaoQualitativa] INT NULL,
    [DescrTipoAvaliacaoQualitativa] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_EquipaPedagSinteseIntercalar] (
    [PK_EquipaPedagSinteseIntercalar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_SinteseIntercalarMomento] INT NULL,
    [FK_Matricula] INT NULL,
    [FK_Turma] INT NULL,
    [FK_Aluno] INT NULL,
    [Observacoes] TEXT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_EquipaPedagogicaActas] (
    [PK_EquipaPedagogicaActas] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NULL,
    [Data] DATETIME NULL,
    [Hora] VARCHAR(10) NULL,
    [FK_Presidente] INT NULL,
    [FK_Secretario] INT NULL,
    [Acta] TEXT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [ActaBloqueada] BIT NULL,
    [FK_Presidente_Deleted] INT NULL,
    [FK_Secretario_Deleted] INT NULL,
    [NomeSala] VARCHAR(100) NULL,
    [Numero] VARCHAR(10) NULL,
    [FK_CalendarioAta] INT NULL
)
GO

CREATE TABLE [dbo].[M_EquipaPedagogicaActasOutrosElementos] (
    [PK_EquipaPedagogicaActasOutrosElementos] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_EquipaPedagogicaActas] INT NULL,
    [Disciplina] VARCHAR(255) NULL,
    [Professor] VARCHAR(255) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Utilizador] INT NULL,
    [EMail] VARCHAR(255) NULL
)
GO

CREATE TABLE [dbo].[M_EquipaPedagogicaActasTurmas] (
    [PK_EquipaPedagogicaActasTurmas] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_EquipaPedagogicaActas] INT NULL,
    [FK_Turma] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_HabilitacaoDisciplina] (
    [PK_HabilitacaoDisciplina] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Habilitacao] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_ComponenteFormacao] INT NULL,
    [NomeDisciplina] VARCHAR(255) NULL,
    [NotaFinal] VARCHAR(255) NULL,
    [NotaExame] VARCHAR(255) NULL,
    [Ordem] INT NULL,
    [RegistoManual] BIT NULL,
    [Media] FLOAT NULL,
    [Componente] VARCHAR(10) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

-- Also in full: M_HabilitacaoModulo, as CriaTabelasHabilitacao makes it, then DAL.HabilitacaoModulo's DeletedOn and DeletedBy.
CREATE TABLE [dbo].[M_HabilitacaoModulo] (
    [PK_HabilitacaoModulo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_HabilitacaoDisciplina] INT NULL,
    [FK_ModuloCurricular] INT NULL,
    [NomeModulo] VARCHAR(255) NULL,
    [NotaModulo] VARCHAR(255) NULL,
    [DataNotaModulo] DATETIME NULL,
    [RegistoManual] BIT NULL,
    [FK_Ano] INT NULL,
    [Ano] VARCHAR(255) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[H_HorarioDatas] (
    [PK_HorarioDatas] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Data] DATETIME NULL,
    [TempoLectivo] INT NOT NULL DEFAULT 0,
    [FK_OfertaTurno] INT NOT NULL DEFAULT 0,
    [FK_Sala] INT NOT NULL DEFAULT 0,
    [FK_Turma] INT NOT NULL DEFAULT 0,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_OfertaCurricular] INT NULL,
    [FK_DoProfessor_UNUSED] INT NULL,
    [HoraInicio] VARCHAR(10) NULL,
    [HoraTermo] VARCHAR(10) NULL
)
GO

CREATE TABLE [dbo].[D_InteracaoSIGELOG] (
    [PK_InteracaoSIGELOG] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Turma] INT NULL,
    [AnoLectivo] INT NULL,
    [Tipo] VARCHAR(255) NULL,
    [DataInteracao] DATETIME NULL,
    [Utilizador] VARCHAR(255) NULL,
    [EnderecoIP] VARCHAR(255) NULL,
    [RegistoLog] VARCHAR(8000) NULL
)
GO

CREATE TABLE [dbo].[M_LinhaMatricModuloHistorico] (
    [PK_LinhaMatricModuloHistorico] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_LinhaMatriculaModulo] INT NULL,
    [Nota] FLOAT NULL,
    [DataNota] DATETIME NULL,
    [NotaTipoProposta] BIT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [CriteriosDeAvaliacao] BIT NULL,
    [EpocaRecuperacao] BIT NULL,
    [FK_DocenteLancouNota] INT NULL,
    [NotaObs] VARCHAR(500) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_ModuloConcluido] (
    [PK_ModuloConcluido] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [FK_Modulo] INT NULL,
    [FK_DistribuicaoModulo] INT NULL,
    [FK_Turma] INT NULL,
    [DataConcluido] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [FK_Disciplina] INT NULL,
    [FK_ComponenteFormacao] INT NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_ModulosFCTPeso] (
    [PK_ModuloFCTPeso] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_OfertaCurricular1Ano] INT NULL,
    [FK_OfertaCurricular2Ano] INT NULL,
    [FK_OfertaCurricular3Ano] INT NULL,
    [PesoModulo1Ano] FLOAT NULL,
    [PesoModulo2Ano] FLOAT NULL,
    [PesoModulo3Ano] FLOAT NULL,
    [PesoUFCDS] FLOAT NULL,
    [UsarConfiguracaoPorPeso] BIT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorSinteseFaltaIntercalar] (
    [PK_ProfessorSinteseFaltaIntercalar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_ProfessorSinteseIntercalar] INT NULL,
    [FK_TipoFalta] INT NULL,
    [TotalDias] FLOAT NULL,
    [TotalHoras] FLOAT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorSinteseIntercalar] (
    [PK_ProfessorSinteseIntercalar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_SinteseIntercalarMomento] INT NULL,
    [FK_LinhaMatricula] INT NULL,
    [Dificuldade] TEXT NULL,
    [Estrategia] TEXT NULL,
    [Observacoes] VARCHAR(5000) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(255) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(255) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorSumario] (
    [PK_ProfessorSumario] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Professor] INT NULL,
    [DataSumario] DATETIME NULL,
    [FK_TempoLectivo] INT NULL,
    [FK_Turma] INT NULL,
    [FK_OfertaTurno] INT NULL,
    [FK_Disciplina] INT NULL,
    [NumeroSumario] INT NULL,
    [DescricaoSumario] TEXT NULL,
    [DataGravacao] DATETIME NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_DistribuicaoModulo] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraFim] VARCHAR(50) NULL,
    [SumarioAulasConjuntas] VARCHAR(50) NULL,
    [TipoSumario] INT NULL,
    [FK_Professor_Deleted] INT NULL,
    [AulaComParteAssincrona] INT NULL,
    [SumarioNaoNumerado] BIT NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorSumarioApagado] (
    [PK_ProfessorSumarioApagado] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Sumario] INT NULL,
    [FK_Professor] INT NULL,
    [DataSumario] DATETIME NULL,
    [FK_TempoLectivo] INT NULL,
    [FK_Turma] INT NULL,
    [FK_OfertaTurno] INT NULL,
    [FK_Disciplina] INT NULL,
    [NumeroSumario] INT NULL,
    [Descricao] TEXT NULL,
    [FK_DistribuicaoModulo] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraFim] VARCHAR(50) NULL,
    [FK_Utilizador] INT NULL,
    [TipoUtilizador] VARCHAR(255) NULL,
    [EnderecoIP] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Professor_Deleted] INT NULL,
    [SumarioNaoNumerado] BIT NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorSumarioLog] (
    [PK_ProfessorSumarioLog] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Sumario] INT NULL,
    [FK_ProfessorInicial] INT NULL,
    [DataSumarioInicial] DATETIME NULL,
    [FK_TempoLectivoInicial] INT NULL,
    [FK_TurmaInicial] INT NULL,
    [FK_OfertaTurnoInicial] INT NULL,
    [FK_DisciplinaInicial] INT NULL,
    [NumeroSumarioInicial] INT NULL,
    [DescricaoInicial] TEXT NULL,
    [FK_DistribuicaoModuloInicial] INT NULL,
    [HoraInicioInicial] VARCHAR(50) NULL,
    [HoraFimInicial] VARCHAR(50) NULL,
    [FK_Professor] INT NULL,
    [DataSumario] DATETIME NULL,
    [FK_TempoLectivo] INT NULL,
    [FK_Turma] INT NULL,
    [FK_OfertaTurno] INT NULL,
    [FK_Disciplina] INT NULL,
    [NumeroSumario] INT NULL,
    [Descricao] TEXT NULL,
    [FK_DistribuicaoModulo] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraFim] VARCHAR(50) NULL,
    [FK_Utilizador] INT NULL,
    [TipoUtilizador] VARCHAR(255) NULL,
    [EnderecoIP] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Professor_Deleted] INT NULL,
    [FK_ProfessorInicial_Deleted] INT NULL,
    [SumarioNaoNumeradoInicial] BIT NULL,
    [SumarioNaoNumerado] BIT NULL
)
GO

CREATE TABLE [dbo].[A_SumarioApoioIndividual] (
    [PK_SumarioApoioIndividual] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DataSumario] DATETIME NULL,
    [FK_TempoLectivo] INT NULL,
    [NumeroSumario] INT NULL,
    [DescricaoSumario] TEXT NULL,
    [DataGravacao] DATETIME NULL,
    [Grupo] VARCHAR(20) NULL,
    [FK_Professor] INT NULL,
    [FK_Disciplina] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Professor_Deleted] INT NULL,
    [SemNumeracao] BIT NULL,
    [NumeracaoCanceladaPelaGestao] BIT NULL
)
GO

CREATE TABLE [dbo].[A_SumarioFaltaApoioIndividual] (
    [PK_SumarioFaltaApoioIndividual] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Aluno] INT NULL,
    [FK_TipoFalta] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_TempoLectivo] INT NULL,
    [DataFalta] DATETIME NULL,
    [FK_SumarioApoio] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_MotivoJustificacaoFalta] INT NULL
)
GO


CREATE TABLE [dbo].[M_MatriculaComportamentoAluno] (
    [PK_MatriculaComportamentoAluno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Professor] INT NULL,
    [FK_Professor_Deleted] INT NULL
)
GO
