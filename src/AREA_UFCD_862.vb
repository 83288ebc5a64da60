''' <summary>
''' Holds the one-time routine that adds the area 862 units (Segurança e Higiene no Trabalho) to
''' C_Cursos_UFCD_Profissional.
''' </summary>
Public Class AREA_UFCD_862

    ''' <summary>
    ''' Adds all 27 units of reference 862208 unless area 862 already has rows. NomeProvider picks
    ''' the SubSonic provider, and its default connection string is used for both the check and the
    ''' inserts. VersaoAtualizacao is written to both CreatedBy and ModifiedBy of every row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_862(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)


        ' The check looks only at CodigoArea, not at each unit code. If even one row exists for
        ' area 862, none of the units are added, so a partially filled area is never completed
        ' here. The GROUP BY does not change this, since any returned row counts.
        Dim sql As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & "862" & "') GROUP BY PK_Curso_UFCD_Profissional"
        ' NomeProvider is used only to reach the SubSonic provider's default connection string.
        ' The area code is a fixed literal, so no caller text enters this query. Only the row
        ' count of dt is read afterwards, and the same connection string lookup is made again for
        ' the final batch.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql)
        ' Zero rows is the only case that goes on to insert. Any row found ends the routine
        ' without changing the table.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' This runs after the existence check, which does not use the version text, and before the
        ' string is spliced into every VALUES list. Doubling each single quote keeps a quote
        ' inside the version from ending its SQL literal, so O'1 is written as O''1.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' Every INSERT is collected into one batch so a single call writes them all. Each
        ' statement ends in "; " so the appended texts stay separate statements.
        Dim sb As New System.Text.StringBuilder


        ' The VALUES list is positional and must follow the 15 columns in order.
        ' CargaHorariaUnidade is the only unquoted value, so hours are sent as a number. Sigla is
        ' always an empty string. CreatedOn and ModifiedOn both take the database server's
        ' GETDATE(), not the client clock. CodigoReferencia, CodigoArea, Area, Referencial, the
        ' two level columns and Componente are the same on every row, and CodigoArea must stay
        ' '862' or the existence check will not see these rows. Hours across the batch are 13
        ' units of 50 and 14 of 25, which gives 650 + 350 = 1000 hours.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3769" + "', '" + "Probabilidades e estatística" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' Second unit, 3770 at 25 hours, which brings the running total to 75. Each statement
        ' repeats the whole column list, so adding a column that must be filled means adding its
        ' name and its value at the same position in all 27 statements.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3770" + "', '" + "Desenho técnico - interpretação de plantas" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3771 adds 50 hours, for a running total of 125. Titles are placed between single quotes
        ' without escaping, so a title that contains an apostrophe would need it doubled, the same
        ' way the version text is.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3771" + "', '" + "Normativos legais aplicados à atividade profissional" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3772 adds 25 hours, for a total of 150. The hours are the one bare number in the VALUES
        ' list; putting quotes around them would send text to that column instead of a number.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3772" + "', '" + "Informática na ótica do utilizador - fundamentos" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3773 adds 50 hours, for a total of 200. NivelQNQ is written as Nível 4 with an accent
        ' and NivelQEQ as Nivel 4 without one. The strings are copied exactly as written, so any
        ' query that matches these levels must use the same spelling for each column.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3773" + "', '" + "Técnicas de planeamento de prevenção de riscos profissionais" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3774 adds 25 hours, for a total of 225. The order of the Append calls sets the order of
        ' statements in the batch, so the units are sent in code order from 3769 upward, although
        ' nothing in this routine depends on that order.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3774" + "', '" + "Planos específicos de prevenção de riscos profissionais" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3775 adds 50 hours, for a total of 275. Nothing in the routine checks the unit codes for
        ' repeats, so a copied statement whose code was not changed would put the same unit into
        ' the batch twice.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3775" + "', '" + "Ergonomia do posto de trabalho" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3776 adds 25 hours, for a total of 300. Changing this title or its hours has no effect
        ' on a database that already has area 862 rows, because the existence check returns before
        ' any statement is built.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3776" + "', '" + "Informática - folha de cálculo e base de dados" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3777 adds 25 hours, for a total of 325. Like every value except the hours, the unit code
        ' is sent as a quoted literal, exactly as written here.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3777" + "', '" + "Fundamentos gerais de higiene do trabalho" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3778 adds 25 hours, for a total of 350. It closes the run of three 25-hour units in a
        ' row that started at 3776.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3778" + "', '" + "Agentes químicos e biológicos" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3779 adds 50 hours, for a total of 400. CreatedBy and ModifiedBy both take the escaped
        ' version text, so every row from one run carries the same value in both columns.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3779" + "', '" + "Agentes físicos" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3780 adds 25 hours, for a total of 425. Componente is Tecnológica for every unit in this
        ' batch, including the later 537x units.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3780" + "', '" + "Fundamentos gerais de segurança no trabalho" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3781 adds 50 hours, for a total of 475. It is the 13th statement appended, so 14 remain
        ' after it.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3781" + "', '" + "Segurança no trabalho - avaliação e controlo de riscos" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3782 adds 25 hours, for a total of 500, which is half of the 1000-hour sum for reference
        ' 862208.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3782" + "', '" + "Segurança no trabalho - equipamentos" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3783 adds 25 hours, for a total of 525. Both GETDATE() calls are part of the SQL text,
        ' so CreatedOn and ModifiedOn are evaluated by the server when each statement runs, not
        ' when the string is built here.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3783" + "', '" + "Fases do projeto" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3784 adds 50 hours, for a total of 575. Only the code, the title and the hours change
        ' between statements. Everything else is repeated text, so a change to the area,
        ' reference, levels or component must be made in every statement.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3784" + "', '" + "Planificação do projeto" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3785 adds 25 hours, for a total of 600. It is the last 25-hour unit before the run of
        ' 50-hour units that follows.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3785" + "', '" + "Metodologias de avaliação de riscos profissionais" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3786 adds 50 hours, for a total of 650. It starts a run of six 50-hour units in a row
        ' that ends at 3791.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3786" + "', '" + "Controlo de riscos profissionais" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3787 adds 50 hours, for a total of 700. It is the definition half of the emergency plan
        ' pair, and the implementation unit 3788 follows with the same hours.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3787" + "', '" + "Plano de emergência - definição" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3788 adds 50 hours, for a total of 750, and completes the emergency plan pair at 100
        ' hours together.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3788" + "', '" + "Plano de emergência - implementação" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3789 adds 50 hours, for a total of 800. It opens the three project units for definition,
        ' planning and implementation, each worth 50 hours, so 150 hours together.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3789" + "', '" + "Projeto de segurança e higiene do trabalho - definição" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3790 adds 50 hours, for a total of 850. The fifteen values match the fifteen columns:
        ' unit code, title and hours, then seven fixed texts, the Sigla literal, and the two pairs
        ' of date and version.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3790" + "', '" + "Projeto de segurança e higiene do trabalho - planeamento" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 3791 adds 50 hours, for a total of 900. It ends the 23 units numbered in sequence from
        ' 3769, and the remaining 100 hours come from the four 25-hour units below.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "3791" + "', '" + "Projeto de segurança e higiene do trabalho - implementação" + "'," + "50" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' Unit codes jump from 3791 to 5372 here. These last four units keep the same area and
        ' reference values, so the same area check covers them.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "5372" + "', '" + "Organização do trabalho - gestão das organizações" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 5373 adds 25 hours, for a total of 950. It follows 5372 only because of where its Append
        ' sits; the gap in numbering changes nothing about how the rows are inserted.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "5373" + "', '" + "Psicossociologia do trabalho" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 5374 adds 25 hours, for a total of 975. A unit added to this list later would not reach
        ' databases that already ran the routine, because the area check stops there before any
        ' statement is built.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "5374" + "', '" + "Informação e comunicação" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' 5375 is the last unit and adds 25 hours, bringing the total to 1000. The StringBuilder
        ' is only sent once all 27 statements have been appended, so nothing reaches the database
        ' while the batch is still being built.
        sb.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('" + "5375" + "', '" + "Noções de pedagogia" + "'," + "25" + ",'" + "862208" + "','" + "862" + "','" + "Segurança e Higiene no Trabalho" + "','" + "Técnico/a de Segurança e Higiene do Trabalho" + "','" + "Nível 4" + "','" + "Nivel 4" + "','" + "Tecnológica" + "', '', GETDATE(), '" + VersaoAtualizacao + "', GETDATE(), '" + VersaoAtualizacao + "'); ")


        ' The batch runs on the same provider connection as the check, with 6000 passed as the
        ' third argument. If any row of the batch is committed before a failure, later calls stop
        ' at the area check and do not add the remaining units.
        Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000)

    End Sub


End Class
