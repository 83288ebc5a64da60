''' <summary>
''' Seeds a fixed set of training-unit rows into C_Cursos_UFCD_Profissional for CodigoArea '213' and
''' CodigoReferencia '213356', as an update step stamped with a version string. Its one shared
''' method reads the table twice, using the named SubSonic provider's default connection string. The
''' first read checks that area '213' has any rows at all. The second checks whether reference
''' '213356' is already present. Only when the area exists and the reference does not does it build
''' one batch of 44 INSERT statements in a StringBuilder and pass it to
''' Actualizacoes_Funcoes.ExecuteSQL in a single call. Because the second check looks for the same
''' reference the batch writes, a later call after the rows are stored finds them and inserts
''' nothing.
''' </summary>
Public Class AREA_UFCD_213_V3



    ''' <summary>
    ''' NomeProvider picks the SubSonic provider whose default connection string is used for both
    ''' reads and the final write. VersaoAtualizacao is stored as CreatedBy and ModifiedBy on every
    ''' new row. The method returns nothing, so a caller cannot tell from the call whether rows were
    ''' added or the step was skipped.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_213_V3(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        ' This one variable holds the first query text and is then overwritten with the second, so
        ' each query is used before sql is reassigned.
        Dim sql As String
        ' Grouping by the primary key gives one row per distinct key with CodigoArea '213', so the
        ' count read below is the number of such keys. For example, three area-213 rows give a
        ' count of 3, and none give 0.
        sql = "SELECT PK_Curso_UFCD_Profissional " & _
        "FROM         C_Cursos_UFCD_Profissional " & _
        "WHERE     (CodigoArea = '213') " & _
        "GROUP BY PK_Curso_UFCD_Profissional"

        ' The result is held as a DataTable, and only its row count is used below, never its
        ' values.
        Dim DadosVerificaCursos As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql)

        ' If no row has CodigoArea '213', the method ends here without a second read or any write.
        ' On a table with no area-213 data, this step adds nothing.
        If Not DadosVerificaCursos.Rows.Count = 0 Then

            ' Narrows the first query with CodigoReferencia '213356', the same reference every
            ' INSERT below writes. That is what lets this check detect an earlier run of the same
            ' batch.
            sql = "SELECT PK_Curso_UFCD_Profissional " & _
         "FROM         C_Cursos_UFCD_Profissional " & _
         "WHERE     (CodigoArea = '213') AND (CodigoReferencia = '213356') " & _
         "GROUP BY PK_Curso_UFCD_Profissional"

            ' Uses the same provider and connection string as the first read, so both checks look
            ' at the database the batch is written to.
            Dim DadosVerificaCursos1 As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql)

            ' Rows are inserted only when the reference is absent. If even one row with reference
            ' '213356' already exists, whatever its CodigoUFCD, the whole batch is skipped and no
            ' missing units are filled in one by one.
            If DadosVerificaCursos1.Rows.Count = 0 Then


                ' Collects every INSERT statement so the 44 rows reach the database as one text in
                ' a single ExecuteSQL call, rather than one call per row.
                Dim strinsert As New System.Text.StringBuilder()

                ' Doubling each single quote keeps the version text inside the quoted SQL literal
                ' it is spliced into. A value such as V3'a becomes V3''a in the statement and is
                ' stored as V3'a. This must run before the appends below, which read the
                ' parameter. Because the parameter is ByVal, the caller's string is not changed.
                VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

                ' Each statement names fifteen columns and gives fifteen values in the same order.
                ' Codes and CargaHorariaUnidade are quoted text, CreatedOn and ModifiedOn come
                ' from the server clock through GETDATE(), and CreatedBy and ModifiedBy take the
                ' escaped version string. Adding or removing a column means changing both lists in
                ' all 44 statements.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                ' Each statement is appended directly after the previous one with no separator, so
                ' the batch text reads ...')INSERT INTO... at every join. Each statement closes
                ' its own VALUES parenthesis before the next begins.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Area, Referencial, NivelQNQ, NivelQEQ, Componente and Sigla hold identical text
                ' in all 44 statements. Only CodigoUFCD, UFCD and CargaHorariaUnidade change from
                ' row to row, so those three are what to edit when a unit changes.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' CargaHorariaUnidade is either '25' or '50' in this batch. Across the 44 rows
                ' there are 24 of '25' and 20 of '50', so the stored loads add up to 24 × 25 + 20
                ' × 50 = 1600.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' NivelQNQ is written 'Nível 4' with an accent, while NivelQEQ is 'Nivel 4'
                ' without one, in every statement. A lookup that filters on either column has to
                ' use the exact spelling stored there.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9332', 'Captação e gravação de voz', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Statements follow ascending CodigoUFCD from 7852 to 9630, with gaps such as
                ' 9332, 9340 and 9371. Nothing depends on that order, because each INSERT stands
                ' alone in the batch.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9340', 'Pós-produção áudio para imagem', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9371', 'Iluminação na produção vídeo', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9597', 'Análise da imagem', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9598', 'História da comunicação visual', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9599', 'Imagem em movimento', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Every statement carries CodigoReferencia '213356'. If one were changed to
                ' another reference, that row would no longer count toward the check above that
                ' stops repeat runs.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9600', 'Técnicas de desenho - iniciação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9601', 'Narrativa visual para animação', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9602', 'Produção para animação 2D 3D', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9603', 'Conceção de personagens – métodos tradicionais', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9604', 'Comunicação visual - o guião e o storyboard', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Names that differ only by their suffix, such as 9605 'iniciação' here and 9620
                ' 'avançado' further down, are separate CodigoUFCD values, so each produces its
                ' own row.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9605', 'Animação tradicional - iniciação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9606', 'Captura de imagem e iluminação para animação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9607', 'Digitalização e recomposição 2D', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9608', 'Pintura digital', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9609', 'Edição vídeo e áudio para animação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9610', 'Realização de filme - animação tradicional', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9611', 'Design de cenários virtuais', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' The text after each code is stored exactly as typed, including accented letters,
                ' so searches on UFCD must match these literals character for character.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9612', 'Animação digital 2D - iniciação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Some names separate their parts with an en dash, as here and in 9626, while
                ' others use a plain hyphen, as in 9612. These are different characters in the
                ' stored text, so a match on one does not find the other.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9613', 'Efeitos visuais – iniciação', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9614', 'Animação digital 3D - modelação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9615', 'Animação digital 3D - rigging e animação - iniciação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9616', 'Animação digital 3D - iluminação e texturização', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9617', 'Design de personagens 2D', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9618', 'Design de personagens 3D', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9619', 'Realização de filme - 2D e 3D', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9620', 'Animação tradicional - avançado', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9621', 'Animação Digital 2D - avançado', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9622', 'Realização de um projeto de animação', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")


                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9623', 'Direção de arte', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' This name has two spaces before the hyphen, and the literal is stored exactly as
                ' written, so a search for it must use the same spacing.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9624', 'Técnicas de desenho  - desenvolvimento', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9625', 'Técnicas de desenho - avançado', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9626', 'Efeitos visuais – avançado', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9627', 'Game design', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9628', 'Animação digital 3D - rigging e animação - avançado', '50', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9629', 'Integração em plataforma interativa', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' Last statement of the batch. Codes 9597 through 9630 form a run of 34
                ' consecutive values, which with 7852–7855, 8598–8600, 9332, 9340 and 9371 gives
                ' the 44 rows.
                strinsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
"(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn " & _
", ModifiedBy) VALUES ('9630', 'Escultura e modelação 3D', '25', '213356', '213', 'Áudiovisuais e Produção dos Media', 'Técnico/a de Animação 2D e 3D', 'Nível 4', " & _
"'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")




                ' The only write: the whole batch is sent in one call with the provider's default
                ' connection string, and 6000 is passed unchanged as the third argument. The
                ' method has no Try block and reads no result here, so any error raised by the
                ' call reaches the caller.
                Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strinsert.ToString, 6000)


            End If


        End If


    End Sub


End Class
