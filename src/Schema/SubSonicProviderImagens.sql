-- Schema of the SubSonicProviderImagens database (SQL Server, T-SQL): the tables that the jobs use.
-- Tables and columns that the update steps create (CriaTabela, CriaCampo) are left to them.

CREATE TABLE [dbo].[Ficheiros] (
    [ID] VARCHAR(50) NOT NULL PRIMARY KEY,
    [Ficheiro] VARBINARY(MAX) NULL,
    [Nome] VARCHAR(200) NULL,
    [Legenda] VARCHAR(400) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(50) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(50) NULL
)
GO

CREATE TABLE [dbo].[Imagem] (
    [PK_Imagem] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FK_Aluno] INT NULL,
    [Imagem] VARBINARY(MAX) NULL
)
GO

CREATE TABLE [dbo].[LogHorario] (
    [PK_LogHorario] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [IP] VARCHAR(50) NULL,
    [Tipo] VARCHAR(250) NULL,
    [AnoTurma] VARCHAR(50) NULL,
    [Turma] VARCHAR(250) NULL,
    [Disciplina] VARCHAR(250) NULL,
    [Professor] VARCHAR(250) NULL,
    [DataInicio] DATETIME NULL,
    [DataTermo] DATETIME NULL,
    [Aplicacao] INT NULL,
    [Descricao] VARCHAR(MAX) NULL,
    [Ficheiro] VARBINARY(MAX) NULL,
    [NomeFicheiro] VARCHAR(250) NULL,
    [CreatedOn] DATETIME NULL,
    [CreatedBy] VARCHAR(250) NULL,
    [ModifiedOn] DATETIME NULL,
    [ModifiedBy] VARCHAR(250) NULL,
    [DeletedOn] DATETIME NULL,
    [DeletedBy] VARCHAR(250) NULL
)
GO

