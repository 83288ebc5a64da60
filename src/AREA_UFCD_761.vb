Imports GalmelioMais.Core
Imports SubSonic
Imports System.Text

''' <summary>
''' Fills C_Cursos_UFCD_Profissional with the rows of area 761, but only on a database that holds no
''' row of that area yet. CriaAreaUFCD_761 first counts the existing area-761 rows through the
''' chosen provider's connection string. Only when there are none does it escape the version text,
''' get the complete INSERT batch from DaInsercoesArea761 and send it in one ExecuteSQL call. The
''' batch has 108 statements across the references 761337, 761174 and 761175, and each row gets
''' server-side GETDATE() stamps and the version text in both audit columns. The escaping has to
''' happen before the builder runs, because the builder splices that text unchanged into quoted
''' literals.
''' </summary>
Public Class AREA_UFCD_761

    ''' <summary>
    ''' NomeProvider picks the SubSonic DataService whose default connection string serves both the
    ''' check and the batch, so both reach the same database. VersaoAtualizacao is ByVal, so
    ''' reassigning it below never changes the caller's string.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_761(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        ' Grouping on the key column gives one result row per stored row, so the row count equals
        ' the number of area-761 rows. The filter tests only CodigoArea. One existing row of any
        ' reference, whether or not this sub wrote it, therefore blocks the whole batch.
        Dim Sql_Check As String = "SELECT PK_Curso_UFCD_Profissional " & _
                                    "FROM C_Cursos_UFCD_Profissional " & _
                                    "WHERE (CodigoArea = '761') " & _
                                    "GROUP BY PK_Curso_UFCD_Profissional"
        ' Only the row count of this DataTable is read. No column values are used.
        Dim dt_Check As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql_Check)
        ' Zero is the only count that leads to inserting. After one run has stored its rows, later
        ' calls find them and send nothing. A table that holds only part of the area is never
        ' topped up by this sub.
        If dt_Check.Rows.Count = 0 Then
            ' Nothing becomes an empty string before Replace, so Replace is never called on
            ' Nothing. Each single quote is doubled: a value v'1 becomes v''1, which the server
            ' reads back as v'1 inside the '...' literals of the batch.
            VersaoAtualizacao = If(VersaoAtualizacao, "").Replace("'", "''")
            ' This call only builds text. The database sees nothing until the ExecuteSQL call
            ' below.
            Dim SqlInsert As StringBuilder = DaInsercoesArea761(VersaoAtualizacao)


            ' All 108 INSERTs travel as one text in one call, and the third argument is passed
            ' through unchanged. A second GetInstance lookup with the same NomeProvider supplies
            ' the connection string, so the batch goes to the database the check just read.
            Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, SqlInsert.ToString(), 6000)

        End If
    End Sub

    ''' <summary>
    ''' The INSERTs of the area's three references, one batch. VersaoAtualizacao comes with its single
    ''' quotes already doubled. CriaAreaUFCD_761 sends them all, AREA_UFCD_761_V2 those of 761175.
    ''' </summary>
    Friend Shared Function DaInsercoesArea761(ByVal VersaoAtualizacao As String) As StringBuilder
            ' A new builder is made on each call, so no text from an earlier call carries over.
            ' Statements are appended in ascending CodigoUFCD order, so a code listed under two
            ' references shows up as two adjacent rows.
            Dim SqlInsert As New StringBuilder

            ' The fifteen columns and the fifteen values are matched by position. A new column
            ' therefore has to go in at the same place in both lists of every statement. Append
            ' adds no separator, so the text runs ...')INSERT INTO ... from one statement to the
            ' next, which T-SQL accepts. This is statement 1 of 108 and the first of the 49 rows
            ' of 761337, giving a running CargaHorariaUnidade sum of 50.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0327', 'Comunicação oral e escrita em língua materna e estrangeira', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Second 761337 row; its 25 brings that reference's sum to 75. CreatedOn and
            ' ModifiedOn both call GETDATE(), which runs on the database server, so the stamps
            ' follow the server clock and not the client's.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0349', 'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Third 761337 row, sum 100. CreatedBy and ModifiedBy both receive the already escaped
            ' version text, so every row carries the same label in both audit columns.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0423', 'Gestão e marketing - princípios básicos', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourth 761337 row, sum 125. CargaHorariaUnidade is written as a quoted literal like
            ' the other values; only the two GETDATE() calls are not quoted.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0501', 'Projetos de organização de eventos - planeamento e gestão', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifth 761337 row, sum 175. Rows of this reference have 'Nível 4' in NivelQNQ and
            ' 'Nivel 4', without the accent, in NivelQEQ. A row added here should copy both
            ' strings exactly as written so it matches the others of its reference.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0528', 'Gestão de eventos', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixth 761337 row, sum 225. Every row, whatever its reference, carries CodigoArea
            ' '761', the value the guard in CriaAreaUFCD_761 looks for, so after one run any later
            ' call stops at the check.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0658', 'Língua inglesa - comunicação administrativa', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' First of the 31 rows of 761174, sum 25. It sits among 761337 rows because the list
            ' follows CodigoUFCD, not the reference. Rows of 761174 have 'Nível 2', with the
            ' accent, in both level columns.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0683', 'Ética e deontologia profissionais', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventh 761337 row, sum 275. The eighth row of this reference does not come until
            ' code 3287, much further down.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('0698', 'Língua francesa - comunicação administrativa', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Second 761174 row, sum 50. From here to 3269 the rows belong to 761174, except for
            ' one 761175 row each at 3244 and 3267.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3239', 'Acompanhamento de crianças - desenvolvimento infantil', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Third 761174 row, sum 100. A title containing a single quote would need it doubled
            ' inside this literal, because the fixed texts do not pass through Replace as the
            ' version text does.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3240', 'Acompanhamento de crianças - relacionamento empático e afetivo', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourth 761174 row, sum 150. Statement 11 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3241', 'Acompanhamento de crianças - regras básicas de nutrição higiene, segurança e repouso', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifth 761174 row; its 25 brings the sum to 175.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3242', 'Evolução e perspetivas da dinâmica familiar', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixth 761174 row, sum 225. Code 3244 appears again on the next row under 761175. The
            ' two rows differ in CodigoReferencia, Referencial and both level columns, so a lookup
            ' by CodigoUFCD alone finds two rows for this code.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3244', 'Acompanhamento de crianças - técnicas de animação', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' First of the 28 rows of 761175, sum 50. It has the same code, title and
            ' CargaHorariaUnidade as the row above. Only the reference-dependent values change:
            ' 'Técnico/a de Ação Educativa' and the level 4 strings, with 'Nivel 4' unaccented in
            ' NivelQEQ.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3244', 'Acompanhamento de crianças - técnicas de animação', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventh 761174 row; 25 brings its sum to 250.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3250', 'Processo de socialização da criança', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighth 761174 row, sum 300. Statement 16 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3251', 'Socialização - desenvolvimento e formas de intervenção', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Ninth 761174 row, sum 350.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3252', 'Planificação e programação das atividades do quotidiano da criança', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Tenth 761174 row, sum 400. Componente is 'Tecnológica' on this row and on every
            ' other row in the batch.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3253', 'Processo de comunicação - comportamentos comunicacionais e comunicação pedagógica da criança', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eleventh 761174 row; its 25 brings the sum to 425.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3254', 'Modelos e espaços pedagógicos', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twelfth 761174 row, sum 450. Statement 20 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3255', 'Comportamentos disfuncionais na criança', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirteenth 761174 row, sum 500.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3256', 'Comportamentos disfuncionais na criança - formas de atuação', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourteenth 761174 row, sum 550.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3257', 'Cuidados primários de saúde e segurança da criança', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifteenth 761174 row, sum 600. Code 3258 is listed only under 761174, so this is the
            ' only row the batch writes for it.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3258', 'Técnicas de animação', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixteenth 761174 row, sum 650. Statement 24 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3259', 'Animação e dinamização de atividades lúdico-expressivas - expressão musical', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventeenth 761174 row, sum 700.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3260', 'Animação e dinamização de atividades lúdico-expressivas - expressão dramática', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighteenth 761174 row, sum 750.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3261', 'Atividades pedagógicas - acompanhamento, estudos e tempos livres da criança', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Nineteenth 761174 row, sum 800. Long titles like this one go into UFCD as written,
            ' so the column has to be wide enough for the longest literal in the batch.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3262', 'Acompanhamento em creches e jardins de infância - modelos pedagógicos e áreas de conteúdos de educação pré-escolar', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twentieth 761174 row, sum 850. Statement 28 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3263', 'Técnicas de expressão e atividades práticas em creches e jardins de infância', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-first 761174 row; 25 brings the sum to 875. It opens a run of four 25-valued
            ' rows, 3264 to 3267.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3264', 'Técnicas de expressão e atividades práticas de creche e jardins de infância - expressão dramática', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-second 761174 row, sum 900.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3265', 'Técnicas de expressão e atividades práticas de creche e jardins de infância - expressão musical', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-third 761174 row, sum 925.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3266', 'Técnicas de expressão e atividades práticas de creche e jardins de infância - expressão plástica', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fourth 761174 row, sum 950. 3267 is the second code listed under both 761174
            ' and 761175. The next row repeats it with the 761175 values.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3267', 'Saúde mental infantil', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Second 761175 row, sum 75. Same code, title and CargaHorariaUnidade as the row
            ' above, but a different reference and level strings.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3267', 'Saúde mental infantil', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fifth 761174 row, sum 1000. Statement 34 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3268', 'Atividades pedagógicas em creches e jardins de infância - materiais, equipamentos e espaços', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-sixth 761174 row, sum 1050. It is the last 761174 row until the 9182 block at
            ' the end of the list.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3269', 'Atividades pedagógicas em creches e jardins de infância -  quotidiano da criança', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Third 761175 row, sum 125. From here to 3295 every row is 761175, except one 761337
            ' row at 3287.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3270', 'Modelos psicológicos e fases do desenvolvimento da criança', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourth 761175 row, sum 175.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3271', 'Desenvolvimento da criança', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifth 761175 row, sum 225. Statement 38 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3272', 'Processo de comunicação e formas relacionais e pedagógicas da criança', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixth 761175 row, sum 275.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3273', 'Prevenção de doenças e de acidentes na infância', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventh 761175 row, sum 325.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3274', 'Primeiros socorros - tipos de acidentes e formas de atuação', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighth 761175 row, sum 375.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3275', 'Acompanhamento em creche e jardim de infância - técnicas pedagógicas', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Ninth 761175 row; its 25 brings the sum to 400. Statement 42 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3276', 'Modelos pedagógicos', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Tenth 761175 row, sum 450.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3277', 'Acompanhamento em creche e jardim de infância - áreas de conteúdo', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eleventh 761175 row, sum 500.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3278', 'Expressão plástica e musical', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twelfth 761175 row, sum 550.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3279', 'Expressão dramática, corporal, vocal e verbal', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirteenth 761175 row; 25 makes the sum 575. Statement 46 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3280', 'Espaços, materiais e equipamentos - creche e jardim de infância', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourteenth 761175 row, sum 600.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3281', 'Atividades pedagógicas do quotidiano da criança', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifteenth 761175 row, sum 650.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3282', 'Planificação de atividades pedagógicas e gestão do tempo', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixteenth 761175 row, sum 700.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3283', 'Evolução e desenvolvimento infantil', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventeenth 761175 row; 25 makes the sum 725. Statement 50 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3284', 'Higiene, saúde e segurança da criança', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighteenth 761175 row, sum 775.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3285', 'Técnicas de animação - comunicação e expressão não verbal', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Nineteenth 761175 row, sum 825.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3286', 'Técnicas de animação - expressão verbal', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twentieth 761175 row, sum 875. 3287 is the third and last code listed under two
            ' references: 761175 here, and 761337 on the next row with the 'Técnico/a de
            ' Juventude' values.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3287', 'Planeamento e desenvolvimento de atividades de tempos livres', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighth 761337 row, sum 325. It is the only row for that reference between 0698 and
            ' 3500, placed here because the list keeps CodigoUFCD order.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3287', 'Planeamento e desenvolvimento de atividades de tempos livres', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-first 761175 row; 25 makes the sum 900.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3288', 'Planificação de atividades de tempos livres - higiene e saúde', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-second 761175 row, sum 925. Statement 56 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3289', 'Planificação de atividades de tempos livres - refeições', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-third 761175 row, sum 975.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3290', 'Crianças com necessidades específicas de educação (NEE)', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fourth 761175 row; 25 makes the sum 1000.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3291', 'Formas de intervenção precoce em crianças com NEE', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fifth 761175 row, sum 1025.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3292', 'Desenvolvimento sexual de crianças com NEE', '25', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-sixth 761175 row, sum 1075. Statement 60 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3293', 'Intervenção pedagógica em crianças com NEE', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-seventh 761175 row, sum 1125.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3294', 'Atividades pedagógicas com crianças com NEE', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-eighth and last 761175 row, closing that reference at a CargaHorariaUnidade
            ' sum of 1175.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3295', 'Higienização e manutenção de materiais e equipamentos específicos', '50', '761175', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Ação Educativa', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Ninth 761337 row, sum 375. From here to 8982 every row is 761337. A row added
            ' anywhere in this list reaches only databases that have no area-761 row yet, because
            ' CriaAreaUFCD_761 otherwise skips the whole batch.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3500', 'Animação cultural', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Tenth 761337 row, sum 425. Statement 64 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3503', 'Animação ambiental', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eleventh 761337 row, sum 475.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('3505', 'Animação desportiva', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twelfth 761337 row; 25 makes the sum 500.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4256', 'Juventude e grupo de pares', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirteenth 761337 row, sum 550.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4260', 'Trabalho de projeto comunitário - fundamentos', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fourteenth 761337 row, sum 600. Statement 68 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4261', 'Trabalho de projeto comunitário - metodologia', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fifteenth 761337 row, sum 650.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4269', 'Oficina de expressão plástica', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Sixteenth 761337 row; 25 makes the sum 675.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4271', 'Oficina de expressão dramática', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Seventeenth 761337 row, sum 725.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4281', 'Projeto de animação sociocultural - implementação', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Eighteenth 761337 row, sum 775. Statement 72 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4282', 'Projeto de animação sociocultural - avaliação', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Nineteenth 761337 row; 25 makes the sum 800.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('4283', 'Saúde e socorrismo', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twentieth 761337 row, sum 850.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('5272', 'Relações interpessoais', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-first 761337 row, sum 875. It starts a run of 25-valued rows that lasts
            ' through 7852.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7239', 'Animação e ocupação de tempos livres através da expressão plástica', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-second 761337 row, sum 900. Statement 76 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7240', 'Animação e ocupação de tempos livres através da expressão musical e corporal', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-third 761337 row, sum 925.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7257', 'Noções de contabilidade', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fourth 761337 row, sum 950.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7258', 'Planeamento de programas e projetos de desporto', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-fifth 761337 row, sum 975.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7259', 'Execução de programas e projetos de desporto', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-sixth 761337 row, sum 1000. Statement 80 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7263', 'Gestão orçamental', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-seventh 761337 row, sum 1025.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7267', 'Gestão de espaços, instalações e equipamentos desportivos', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-eighth 761337 row, sum 1050. The dash in this title is a literal character
            ' inside the string, not a separator the code reads.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-ninth 761337 row; 50 makes the sum 1100.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7853', 'Ideias e oportunidades de negócio', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirtieth 761337 row, sum 1125. Statement 84 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7854', 'Plano de negócio – criação de micronegócios', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-first 761337 row; 50 makes the sum 1175.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-second 761337 row, sum 1200.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-third 761337 row, sum 1225.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-fourth 761337 row, sum 1250. Statement 88 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-fifth 761337 row, sum 1275. It begins the block 8968 to 8982, fifteen
            ' consecutive codes all under 761337.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8968', 'Técnico de Juventude – contextos e práticas de atuação', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-sixth 761337 row, sum 1300.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8969', 'Políticas de juventude em Portugal', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-seventh 761337 row, sum 1325.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8970', 'Políticas de juventude no mundo e relações internacionais', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-eighth 761337 row, sum 1350. Statement 92 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8971', 'Educação e cooperação para o desenvolvimento na área da juventude', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-ninth 761337 row, sum 1375.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8972', 'Culturas juvenis - os jovens na atualidade', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Fortieth 761337 row; 50 makes the sum 1425.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8973', 'Prevenção e intervenção na área da juventude', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-first 761337 row, sum 1450.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8974', 'Informação aos jovens - contextos e práticas, nacionais e internacionais', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-second 761337 row; 50 makes the sum 1500. Statement 96 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8975', 'Oportunidades para jovens', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-third 761337 row, sum 1525.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8976', 'Associativismo jovem e cidadania', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-fourth 761337 row, sum 1550.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8977', 'Voluntariado jovem', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-fifth 761337 row, sum 1575.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8978', 'Métodos e instrumentos de participação e ação com jovens', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-sixth 761337 row; 50 makes the sum 1625. Statement 100 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8979', 'Educação não formal - métodos e técnicas', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-seventh 761337 row, sum 1650.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8980', 'Metodologia de trabalho com jovens através do desporto', '25', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-eighth 761337 row; 50 makes the sum 1700.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8981', 'Gestão de associações juvenis', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Forty-ninth and last 761337 row, closing that reference at 1750: 21 rows of 50 plus
            ' 28 of 25.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('8982', 'Animação e coordenação de campos de férias', '50', '761337', '761', 'Serviços de Apoio a Crianças e Jovens', 'Técnico/a de Juventude', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-seventh 761174 row, sum 1075. The five rows 9182 to 9186 end the list and all
            ' belong to 761174, returning to the 'Nível 2' strings in both level columns.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('9182', 'Enquadramento legal e princípios éticos e deontológicos no exercício da atividade de ama', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-eighth 761174 row, sum 1100. Statement 105 of 108.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('9183', 'Desenvolvimento da criança dos 0 aos 3 anos - iniciação', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Twenty-ninth 761174 row; 50 makes the sum 1150.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('9184', 'Saúde, nutrição, higiene, segurança, repouso e conforto da criança dos 0 aos 3 anos – regras básicas', '50', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirtieth 761174 row, sum 1175.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('9185', 'Cuidados de rotina diária e atividades promotoras do desenvolvimento da criança', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

            ' Thirty-first and last 761174 row, closing that reference at 1200, and statement 108
            ' of 108. The batch totals 31 rows for 761174, 28 for 761175 and 49 for 761337.
            SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
            "VALUES ('9186', 'Modelos familiares e formas de parentalidade', '25', '761174', '761', 'Serviços de Apoio a Crianças e Jovens', 'Acompanhante de Crianças', 'Nível 2', 'Nível 2', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The caller gets the builder itself rather than a string, so it calls ToString before
        ' sending. A caller may also read or append to the text before sending it.
        Return SqlInsert
    End Function

End Class
