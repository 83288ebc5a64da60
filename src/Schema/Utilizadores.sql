-- The users' database (the web application's users and their profiles), named by the appSettings key
-- ConexaoUtilizadores: the tables and columns that the jobs name, in the form ImpProfessoresProfissional
-- creates them.
CREATE TABLE [dbo].[Aplicacao] (PK_Aplicacao INT IDENTITY PRIMARY KEY, Nome VARCHAR(50) NULL)
GO
CREATE TABLE [dbo].[PerfilDaAplicacao] (PK_PerfilDaAplicacao INT IDENTITY PRIMARY KEY, Nome VARCHAR(50) NULL, FK_Aplicacao INT NULL)
GO
CREATE TABLE [dbo].[Utilizador] (PK_Utilizador INT IDENTITY PRIMARY KEY, Login VARCHAR(50) NULL, Password VARCHAR(500) NULL, Email VARCHAR(100) NULL, EscolaSede INT NULL, PodeApagar BIT NULL)
GO
CREATE TABLE [dbo].[UtilizadorNoPerfil] (PK_UtilizadorNoPerfil INT IDENTITY PRIMARY KEY, FK_Utilizador INT NULL, FK_PerfilDaAplicacao INT NULL, PodeApagar BIT NULL)
GO
CREATE TABLE [dbo].[NomesUtilizadores] (PK_NomeUtilizador INT IDENTITY PRIMARY KEY, FK_Utilizador INT NULL, Nome VARCHAR(255) NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50), ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL)
GO

-- Read by CheckTemBaseDadosUsers and ImpProfessoresProfissional to tell a current users' database (no job names its columns).
CREATE TABLE [dbo].[Versao] (PK_Versao INT IDENTITY PRIMARY KEY)
GO
