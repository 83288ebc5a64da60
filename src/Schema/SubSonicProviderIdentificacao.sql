-- Schema of the SubSonicProviderIdentificacao database (SQL Server, T-SQL): the tables that the jobs use.
-- Tables and columns that the update steps create (CriaTabela, CriaCampo) are left to them.

CREATE TABLE [dbo].[D_MotivoDisciplinar] (
    [PK_MotivoDisciplinar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Codigo] VARCHAR(50) NULL,
    [Descricao] VARCHAR(255) NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[D_Organizacao] (
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Designacao] NVARCHAR(100) NULL,
    [AnoLetivo] INT NULL
)
GO

CREATE TABLE [dbo].[D_OrganizacaoPeriodo] (
    [Id] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Organizacao] INT NULL,
    [Designacao] NVARCHAR(100) NULL,
    [DesignacaoExtensaIntercalarCurta] NVARCHAR(100) NULL,
    [Inicio] DATETIME NULL,
    [Fim] DATETIME NULL,
    [Intercalar] BIT NULL,
    [Ativo] BIT NULL,
    [IdOrganizacaoPeriodoBase] INT NULL
)
GO

CREATE TABLE [dbo].[D_PenaDisciplinar] (
    [PK_PenaDisciplinar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Codigo] VARCHAR(50) NULL,
    [Descricao] VARCHAR(255) NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[I_BoletimVacinas] (
    [PK_BoletimVacina] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID_Aluno] INT NULL,
    [ID_Vacina] INT NULL,
    [Ultima_Dose] DATETIME NULL,
    [Proxima_Dose] DATETIME NULL,
    [Atrasada] BIT NULL,
    [Terminada] BIT NULL,
    [ID_Utilizador] INT NULL,
    [ID_Posto] INT NULL,
    [Data_Hora_Alt] DATETIME NULL
)
GO

CREATE TABLE [dbo].[I_IdentAluno] (
    [PK_IdentAluno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NOME] VARCHAR(255) NULL,
    [PAI] VARCHAR(255) NULL,
    [MAE] VARCHAR(255) NULL,
    [SEXO] VARCHAR(1) NULL,
    [NASCIMENTO] DATETIME NULL,
    [BI] INT NULL,
    [DATA_BI] DATETIME NULL,
    [RESIDENCIA] VARCHAR(255) NULL,
    [TELEFONE1] VARCHAR(20) NULL,
    [TELEFONE2] VARCHAR(15) NULL,
    [TELEFONE3] VARCHAR(15) NULL,
    [FAX] VARCHAR(15) NULL,
    [EMAIL] VARCHAR(500) NULL,
    [Deslocado] BIT NULL,
    [Tempo_Percurso] INT NULL,
    [N_BENEF] VARCHAR(20) NULL,
    [FOTOGRAFIA] BIT NULL,
    [ID_Servico_Social] INT NULL,
    [ID_Naturalidade] INT NULL,
    [ID_Nacionalidade] INT NULL,
    [ID_Codigo_Postal] INT NULL,
    [Codigo_deficiencia] INT NULL,
    [Codigo_transporte] INT NULL,
    [Codigo_Nivel_Pai] INT NULL,
    [Codigo_Nivel_Mae] INT NULL,
    [Codigo_Socio_Pai] INT NULL,
    [Codigo_Socio_Mae] INT NULL,
    [ID_Utilizador] INT NULL,
    [ID_Posto] INT NULL,
    [Data_Alt] DATETIME NULL,
    [Hora_Alt] DATETIME NULL,
    [ID_GrupoCultural] INT NULL,
    [ID_NaturalidadePais] INT NULL,
    [Observ] VARCHAR(8000) NULL,
    [Telemovel] VARCHAR(15) NULL,
    [ID_Arquivo] INT NULL,
    [Codigo_Prof_Pai] INT NULL,
    [Codigo_Prof_Mae] INT NULL,
    [Passaporte] VARCHAR(20) NULL,
    [Cedula] VARCHAR(20) NULL,
    [NElementosAgregado] INT NULL,
    [NFiscal] INT NULL,
    [NFiscalPAI] INT NULL,
    [NFiscalMAE] INT NULL,
    [ID_Nacionalidade_Pai] INT NULL,
    [ID_Nacionalidade_Mae] INT NULL,
    [ID_Freguesia_Residencia] INT NULL,
    [ID_SituacaoEmp_Pai] INT NULL,
    [ID_SituacaoEmp_Mae] INT NULL,
    [ID_Naturalidade_Mae] INT NULL,
    [ID_Naturalidade_Pai] INT NULL,
    [Falecido_Pai] BIT NULL,
    [Falecido_Mae] BIT NULL,
    [SubsidioEntidade] INT NULL,
    [SubsidioNumero] VARCHAR(20) NULL,
    [NIB] VARCHAR(21) NULL,
    [EMAIL_Pai] VARCHAR(500) NULL,
    [EMAIL_Mae] VARCHAR(500) NULL,
    [Telemovel_Pai] VARCHAR(15) NULL,
    [Telemovel_Mae] VARCHAR(15) NULL,
    [ID_TipoDocIdent] INT NULL,
    [NArquivoMorto] VARCHAR(20) NULL,
    [OutroDocIdent] VARCHAR(32) NULL,
    [NumeroProcesso] INT NULL,
    [FK_Escola] INT NULL,
    [MoradaPai] VARCHAR(8000) NULL,
    [MoradaMae] VARCHAR(8000) NULL,
    [CP4Pai] VARCHAR(8000) NULL,
    [CP4Mae] VARCHAR(8000) NULL,
    [CP3Pai] VARCHAR(8000) NULL,
    [CP3Mae] VARCHAR(8000) NULL,
    [CPLocalidadePai] VARCHAR(8000) NULL,
    [CPLocalidadeMae] VARCHAR(8000) NULL,
    [NumSigo] VARCHAR(500) NULL,
    [FK_ProvinciaPai] INT NULL,
    [FK_ProvinciaMae] INT NULL,
    [FK_MunicipioPai] INT NULL,
    [FK_MunicipioMae] INT NULL,
    [FK_ComunaPai] INT NULL,
    [FK_ComunaMae] INT NULL,
    [DataNascimento_Pai] DATETIME NULL,
    [DataNascimento_Mae] DATETIME NULL,
    [DocIdent_Pai] VARCHAR(32) NULL,
    [DocIdent_Mae] VARCHAR(32) NULL,
    [SexoPai] VARCHAR(10) NULL,
    [SexoMae] VARCHAR(10) NULL,
    [IdTipoDocPai] INT NULL,
    [IdTipoDocMae] INT NULL,
    [NumUnicoMISI] VARCHAR(255) NULL,
    [MyCascaisID] VARCHAR(100) NULL,
    [CartaoAlunoCor] VARCHAR(50) NULL,
    [ID_E360] VARCHAR(50) NULL,
    [ID_SIGA] VARCHAR(100) NULL,
    [Macau_BIR] VARCHAR(50) NULL,
    [Macau_BIRValidade] DATETIME NULL,
    [Macau_DSEDJ] VARCHAR(50) NULL,
    [AnonimizarIgefe] BIT NULL
)
GO

CREATE TABLE [dbo].[M_MatriculaComportamentoAluno] (
    [PK_MatriculaComportamentoAluno] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Aluno] INT NULL,
    [FK_Matricula] INT NULL,
    [FK_Turma] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_Professor] INT NULL,
    [Grau] INT NULL,
    [Data] DATETIME NULL,
    [Comportamento] VARCHAR(8000) NULL,
    [DisponivelParaEE] BIT NULL,
    [Fk_RegistoDirectorTurma] INT NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraTermo] VARCHAR(50) NULL,
    [ConhecimentoDirecao] BIT NULL,
    [FK_RegistoDisciplinar] INT NULL,
    [AnoLetivo] INT NULL,
    [AplicacaoOrigem] INT NULL,
    [FK_TabelaOrigem] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_MatriculaComportamentoAlunoModulo] (
    [PK_MatriculaComportamentoAlunoModulo] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Aluno] INT NULL,
    [FK_Matricula] INT NULL,
    [FK_Turma] INT NULL,
    [FK_Modulo] INT NULL,
    [FK_Professor] INT NULL,
    [Grau] INT NULL,
    [Data] DATETIME NULL,
    [Comportamento] VARCHAR(8000) NULL,
    [HoraInicio] VARCHAR(50) NULL,
    [HoraTermo] VARCHAR(50) NULL,
    [AnoLetivo] INT NULL,
    [AplicacaoOrigem] INT NULL,
    [FK_TabelaOrigem] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[M_RegistoDisciplinar] (
    [PK_RegistoDisciplinar] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NumProcessoDisciplinar] VARCHAR(255) NULL,
    [AnoLetivo] INT NULL,
    [FK_Aluno] INT NULL,
    [FK_Matricula] INT NULL,
    [FK_Turma] INT NULL,
    [DataOcorrencia] DATETIME NULL,
    [FK_MotivoDisciplinar] INT NULL,
    [Observacoes] VARCHAR(MAX) NULL,
    [FK_PenaDisciplinar] INT NULL,
    [DataPena] DATETIME NULL,
    [ObservacoesMedidas] VARCHAR(8000) NULL,
    [FK_Relator] INT NULL,
    [AplicacaoOrigem] INT NULL,
    [FK_TabelaOrigem] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

CREATE TABLE [dbo].[P_ProfessorFalta] (
    [PK_ProfessorFalta] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Dia] DATETIME NULL,
    [HoraInicio] VARCHAR(10) NULL,
    [HoraTermo] VARCHAR(10) NULL,
    [NumeroTurno] INT NULL,
    [GrupoApoio] VARCHAR(255) NULL,
    [FK_Professor] INT NULL,
    [FK_Turma] INT NULL,
    [FK_Disciplina] INT NULL,
    [FK_GrupoOpcaoDisciplinar] INT NULL,
    [FK_ActividadeNaoLectiva] INT NULL,
    [FK_TipoDisciplina] INT NULL,
    [EFalta] BIT NULL,
    [DataMaximaRealizacaoSumario] DATETIME NULL,
    [Aplicacao] VARCHAR(255) NULL,
    [FK_Utilizador] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO


-- Created here in full (the update step's columns, then the record class's): the steps that create
-- these tables (CriaTabela) leave out D_EquivEscalaoSIGE3's _Regular/_Profissional/_Recorrente
-- columns (EquivEscalaoSIGE3) and D_Professor.NumeroDeProcesso (DALIDENT.Professor), which no step adds.
CREATE TABLE [dbo].[D_EquivEscalaoSIGE3] (
    [PK_EquivEscalaoSIGE3] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Escola] INT NULL,
    [AnoLectivo] INT NULL,
    [IDEscalaoNormalSIGE3] INT NULL,
    [EscalaoNormalSIGE3] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [IDEscalaoNormalSIGE3_Regular] INT NULL,
    [EscalaoNormalSIGE3_Regular] VARCHAR(50) NULL,
    [IDEscalaoNormalSIGE3_Profissional] INT NULL,
    [EscalaoNormalSIGE3_Profissional] VARCHAR(50) NULL,
    [IDEscalaoNormalSIGE3_Recorrente] INT NULL,
    [EscalaoNormalSIGE3_Recorrente] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[D_Professor] (
    [PK_Professor] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Nome] VARCHAR(255) NULL,
    [NomeReduzido] VARCHAR(50) NULL,
    [NumeroContribuinte] VARCHAR(50) NULL,
    [Email] VARCHAR(255) NULL,
    [Apagado] BIT NULL,
    [Telefone] VARCHAR(50) NULL,
    [NumBI] INT NULL,
    [FK_Escola] INT NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [FK_Pessoal] INT NULL,
    [ProfessorExternoEscola] BIT NULL,
    [NumID] VARCHAR(255) NULL,
    [NumeroDeProcesso] INT NULL
)
GO

-- Created here in full (as FazActualizacoesWeb leaves them, then the record class's columns that no
-- update step adds): E_EmailEnviado.
CREATE TABLE [dbo].[E_EmailEnviado] (
    [PK_EmailEnviado] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Programa] VARCHAR(50) NULL,
    [FK_Turma] INT NULL,
    [FK_Professor] INT NULL,
    [NIFProfessor] INT NULL,
    [DataEnvio] DATETIME NULL,
    [EmailDe] VARCHAR(255) NULL,
    [EmailPara] VARCHAR(255) NULL,
    [Assunto] VARCHAR(255) NULL,
    [TextoEmail] TEXT NULL,
    [NomeDestinatario] VARCHAR(255) NULL,
    [EnvioComSucesso] BIT NULL,
    [FK_Utilizador] INT NULL,
    [TipoUtilizador] VARCHAR(255) NULL,
    [EnderecoIP] VARCHAR(50) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL,
    [ErroEnvio] VARCHAR(4000) NULL
)
GO


CREATE TABLE [dbo].[P_NotificacaoProfessor] (PK_NotificacaoProfessor INT IDENTITY PRIMARY KEY, FK_ProfessorAlunos INT NULL, FK_ProfessorProfissional INT NULL, NIFProfessor VARCHAR(100) NULL, Data DATETIME NULL, Assunto VARCHAR(8000) NULL, Notificacao VARCHAR(8000) NULL, FK_ProfessorDestinatarioAlunos INT NULL, FK_ProfessorDestinatarioProfissional INT NULL, NIFProfessorDestinatario VARCHAR(100) NULL, Hora VARCHAR(50) NULL, Apagado BIT NULL, ApagadoDestinatario BIT NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL, FK_ProfessorProfissional_Deleted INT NULL, FK_ProfessorDestinatarioProfissional_Deleted INT NULL)
GO
