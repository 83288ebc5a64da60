' Fills the D_EscolasPrivadoMISI table with a fixed list of 94 private schools. Each row carries
' an explicit key, a seven-character code, a name and a DRE label. The single shared method
' collects every statement in one StringBuilder and brackets the inserts with IDENTITY_INSERT ON
' and OFF, so the listed keys are stored instead of generated ones. It then passes the whole text
' in one call to SQL.X, using the connection string of the named SubSonic provider. Nothing is
' read back, and the table must already exist with these four columns for any insert to succeed.
Option Infer On

Imports System.Text
Imports SubSonic
Imports GalmelioMais.Core

''' <summary>
''' Has no fields and only one shared method, so callers never create an instance. Every call writes
''' the same 94 rows, because nothing in the data depends on the caller except which provider
''' connection is used.
''' </summary>
Public Class Actualizacoes_Scripts_EscolasPrivadas

    ''' <summary>
    ''' NomeProvider is used only to look up the SubSonic DataService provider whose default
    ''' connection string receives the script. The rows themselves are literals and do not change
    ''' with the argument. The method returns nothing and has no result for the caller to check.
    ''' </summary>
    Public Shared Sub ColocaEscolasPrivadasNaTabela(ByVal NomeProvider As String)
        ' Collects roughly 96 statements, one Append each, into a single text. The order of the
        ' Appends is the order in which the statements run. The IDENTITY_INSERT switch has to come
        ' first and its reset last, with all the inserts between them.
        Dim SqlInsert As New StringBuilder

        ' Without this switch, SQL Server rejects any INSERT that supplies a value for an identity
        ' column, so every row below would fail. SQL Server allows the switch to be ON for only
        ' one table per session at a time. If another table in the same session already has it on,
        ' this statement raises an error.
        SqlInsert.Append("SET IDENTITY_INSERT [dbo].[D_EscolasPrivadoMISI] ON ; ")
        ' Each statement names its columns explicitly, including the key, because SQL Server
        ' requires a column list when IDENTITY_INSERT is ON. The N prefix makes every literal
        ' Unicode, which keeps accented letters such as ç, ã and é intact. The trailing " ; "
        ' separates this statement from the next once all the strings are joined.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (1, N'0101356', N'Instituto Duarte de Lemos', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (2, N'0102475', N'Colégio de Albergaria', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (3, N'0103414', N'Colégio Salesiano de S. João Bosco', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (4, N'0103685', N'Colégio de Nossa Senhora da Assunção', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (5, N'0105730', N'Colégio D. José I', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (6, N'0105871', N'Estabelecimento de Ensino de Santa Joana', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (7, N'0109937', N'Colégio Liceal de Santa Maria de Lamas', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (8, N'0114711', N'Instituto de Promoção Social da Bairrada', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (9, N'0118500', N'Colégio Diocesano de Nossa Senhora da Apresentação', N'DREC') ; ")
        ' The DRE column takes one of four labels in this list: DREC, DREN, DREAlentejo and DREL.
        ' The longest of these, DREAlentejo, has 11 characters, so the column must accept at least
        ' that length or this row and its siblings would be truncated or rejected.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (10, N'0203266', N'Cooperativa de Ensino do Concelho de Alvito', N'DREAlentejo') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (11, N'0205247', N'Externato António Sérgio', N'DREAlentejo') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (12, N'0211889', N'Colégio de Nossa Senhora da Graça', N'DREAlentejo') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (13, N'0302294', N'Colégio La Salle', N'DREN') ; ")
        ' This name contains periods, commas and a hyphen. None of them needs escaping inside an
        ' N'...' literal; only a single apostrophe would.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (14, N'0302759', N'DIDÁLVI - Cooperativa de Ensino de Alvito - S. Pedro, CRL.', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (15, N'0303829', N'Externato Infante D. Henrique', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (16, N'0304101', N'Externato de S. Miguel de Refojos', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (17, N'0308231', N'Instituto de Silva Monteiro', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (18, N'0312014', N'Externato Delfim Ferreira', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (19, N'0312137', N'Escola Cooperativa de Vale - S. Cosme', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (20, N'0312395', N'DIDAXIS - Cooperativa de Ensino', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (21, N'0314247', N'Colégio de Vizela', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (22, N'0405457', N'Colégio Ultramarino de Nossa Senhora da Paz', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (23, N'0407570', N'Colégio da Torre Dona Chama', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (24, N'0503337', N'Externato de Nossa Senhora dos Remédios', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (25, N'0504900', N'Externato Capitão Santiago de Carvalho', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (26, N'0508983', N'Instituto de S.Tiago - Cooperativa de Ensino, CRL', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (27, N'0509151', N'Instituto Vaz Serra', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (28, N'0602068', N'Escola Pedro Teixeira', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (29, N'0602859', N'Centro de Estudos Educativos de Ançã', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (30, N'0603065', N'Colégio de S. José', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (31, N'0603089', N'Instituto Educativo de Lordemão', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (32, N'0603176', N'Colégio de S. Martinho', N'DREC') ; ")
        ' The ordinal sign ª in this name is a non-ASCII character. It survives only because the
        ' literal is written with the N prefix, and the column must be a Unicode type to store it
        ' as written.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (33, N'0603332', N'Colégio da Rainha St.ª Isabel', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (34, N'0603413', N'Cooperativa de Ensino de Coimbra', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (35, N'0603425', N'Instituto Educativo de Souselas', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (36, N'0603668', N'Colégio Imaculada Conceição', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (37, N'0603760', N'Instituto de Almalaguês', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (38, N'0603954', N'Colégio de S. Teotónio', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (39, N'0605247', N'Colégio de Quiaios', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (40, N'0615733', N'Instituto Pedro Hispano', N'DREC') ; ")
        ' This row and row 43 below share the same Designacao but have different codes and keys.
        ' Names are therefore not unique in this data, and a lookup by name would match two rows,
        ' while a lookup by code matches one.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (41, N'0907452', N'Escola Regional Dr. José Dinis da Fonseca', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (42, N'0908526', N'Externato de N.ª Sr.ª de Fátima', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (43, N'0911065', N'Escola Regional Dr. José Dinis da Fonseca', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (44, N'0911511', N'Externato Secundário do Soito', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (45, N'0912615', N'Externato Evaristo Nogueira', N'DREC') ; ")
        ' This is the first row labelled DREL. From here on the list mixes labels freely, so the
        ' DRE values follow no order. The codes, by contrast, keep rising from row to row.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (46, N'1001807', N'Externato Cooperativo da Benedita', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (47, N'1003860', N'Instituto Vasco da Gama', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (48, N'1004260', N'Colégio de S. Mamede', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (49, N'1006058', N'Colégio Rainha D. Leonor', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (50, N'1006571', N'Colégio Frei S. Cristóvão', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (51, N'1009075', N'Colégio Senhor dos Milagres', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (52, N'1009234', N'Colégio Dinis de Melo', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (53, N'1009346', N'Colégio Dr. Luís Pereira da Costa', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (54, N'1009432', N'Colégio Conciliar de Maria Imaculada', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (55, N'1009618', N'Colégio de N.ª Sr.ª do Rosário de Fátima', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (56, N'1009954', N'Escola de Formação Social Rural de Leiria', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (57, N'1011314', N'Externato Dom Fuas Roupinho', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (58, N'1015274', N'Instituto D. João V', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (59, N'1015283', N'Externato Liceal de Albergaria dos Doze', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (60, N'1015672', N'Colégio João de Barros', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (61, N'1015777', N'Colégio de Cidade Roda', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (62, N'1016869', N'Instituto Educativo do Juncal', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (63, N'1102623', N'Externato João Alberto Faria', N'DREL') ; ")
        ' Keys 63 to 71 all carry the DREL label. Every key in the list stays equal to the row's
        ' position: 63 is the sixty-third school in code order.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (64, N'1105158', N'Escola Salesiana de Manique', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (65, N'1106900', N'Colégio de S. João de Brito', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (66, N'1107198', N'Externato Bartolomeu Dias', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (67, N'1107521', N'Externato de S. José de Sacavém (ENSICOOP)', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (68, N'1107850', N'Externato Júlio César', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (69, N'1109661', N'Colégio Miramar', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (70, N'1109902', N'Colégio Santo André', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (71, N'1113045', N'Externato de Penafirme', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (72, N'1301129', N'Colégio de S. Gonçalo de Amarante', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (73, N'1301633', N'Externato de Vila Meã', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (74, N'1304792', N'Externato Liceal Paulo VI', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (75, N'1306390', N'Instituto de Educação e Desenvolvimento (INED)', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (76, N'1312798', N'Colégio dos Órfãos do Porto', N'DREN') ; ")
        ' Inside an N'...' literal, a single apostrophe would end the string early and break the
        ' whole batch. This name uses an acute accent character (´) rather than an apostrophe, so
        ' nothing needs doubling. Any added name that contains a real apostrophe must write it as
        ' two apostrophes.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (77, N'1314647', N'Instituto Nun´ Álvares', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (78, N'1317332', N'Colégio de Gaia', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (79, N'1317481', N'Colégio Internato dos Carvalhos', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (80, N'1416918', N'Colégio Infante Santo', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (81, N'1421117', N'Colégio de S. Miguel', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (82, N'1421201', N'Colégio do Sagrado Coração de Maria', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (83, N'1421978', N'Centro de Estudos de Fátima', N'DREL') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (84, N'1602658', N'ANCORENSIS - Cooperativa de Ensino', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (85, N'1609003', N'Externato das Neves', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (86, N'1610453', N'Colégio de Campos', N'DREN') ; ")
        ' The codes keep rising in the same order as the keys. For example, key 87 holds 1706232,
        ' between key 86 with 1610453 and key 88 with 1708233. A new school placed by code order
        ' would land among these rows.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (87, N'1706232', N'Escola Profissional das Minas da Borralha', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (88, N'1708233', N'Colégio Salesiano de Poiares', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (89, N'1714112', N'Colégio Nossa Senhora da Boavista', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (90, N'1805344', N'Escola de Formação Social Rural de Lamego', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (91, N'1813608', N'Externato D. Afonso Henriques', N'DREN') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (92, N'1823105', N'Colégio da Imaculada Conceição', N'DREC') ; ")
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (93, N'1823487', N'Colégio da Via Sacra', N'DREC') ; ")
        ' This is the last row, with key 94. The keys run 1 through 94 with no gaps, and both keys
        ' and codes rise together down the list. A school added at the end would take key 95 and
        ' must keep its own code unique.
        SqlInsert.Append("INSERT INTO [dbo].[D_EscolasPrivadoMISI] ([PK_EscolasPrivadoMISI], [Codigo], [Designacao], [DRE]) VALUES (94, N'1823500', N'Escola Básica Integrada e Secundária Jean Piaget', N'DREC') ; ")
        ' Restores normal key generation for the table. SQL Server raises the table's current
        ' identity value to the highest explicitly inserted key when that key is above it. With
        ' keys up to 94 inserted here, later inserts that let the database pick the key start
        ' above 94. This statement has no trailing separator because it is the last one in the
        ' text.
        SqlInsert.Append("SET IDENTITY_INSERT [dbo].[D_EscolasPrivadoMISI] OFF ")

        ' GetInstance(NomeProvider) picks the SubSonic provider, and DefaultConnectionString
        ' supplies its connection. The full text, with the ON switch, all 94 inserts and the OFF
        ' switch, is passed as one argument. The value 6000 and the array holding SQL.EmptyParam
        ' are passed along unchanged with it.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SqlInsert.ToString(), 6000, {SQL.EmptyParam})
    End Sub

End Class
