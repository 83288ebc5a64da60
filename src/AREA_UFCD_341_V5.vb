' Seeds the course-unit table C_Cursos_UFCD_Profissional with a fixed set of 41 units for
' reference 341346 in area 341, and stamps each row with a version string supplied by the caller.
' A single shared method first looks for any area 341 rows, then for any rows that already carry
' reference 341346. Only when the first lookup finds rows and the second finds none does it build
' the INSERT batch in a StringBuilder (hence System.Text) and execute it. Both lookups and the
' write resolve their connection string from the same provider name. Every inserted row matches
' both lookups, so calling the method again adds nothing.
Imports System.Text
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Has no fields or instance state, and its only member is a shared method, so it is called through
''' the class name without creating an instance. Each call starts from the database's current
''' contents rather than from anything remembered between calls. Whether a call writes anything is
''' decided entirely by the two lookups the method runs against C_Cursos_UFCD_Profissional just
''' before building the batch.
''' </summary>
Public Class AREA_UFCD_341_V5


#Region "CriaAreaUFCD_341"
    ''' <summary>
    ''' NomeProvider names the DataService instance whose DefaultConnectionString is used for both
    ''' lookups and for the final write, so it selects which database is read and changed.
    ''' VersaoAtualizacao becomes the CreatedBy and ModifiedBy value of every inserted row. It is
    ''' taken ByVal, so the quote escaping applied further down changes only the local copy and
    ''' leaves the caller's string as it was. The method is a Sub and reports no count, so a caller
    ''' cannot tell from the call itself whether the 41 rows were added or the batch was skipped.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_341_V5(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        ' Holds the text of the two guard queries in turn. The second assignment overwrites the
        ' first only after the first result has been checked, and neither query is needed again
        ' once its branch is entered. The INSERT batch is kept separately in a StringBuilder,
        ' which appends the 41 long statements without building a new string for each
        ' concatenation the way repeated & on this variable would.
        Dim strSQL As String

        ' Guard on the area itself: the method does anything only if at least one row already has
        ' CodigoArea '341'. Grouping by the primary key yields one row per distinct key, which for
        ' a key column is the same set as an ungrouped select. Only whether the count is zero
        ' matters here, not the count itself. On a database with no area 341 rows at all, this
        ' returns zero rows and the whole method exits without touching the table, even though the
        ' reference 341346 rows are absent too.
        strSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') GROUP BY PK_Curso_UFCD_Profissional"
        ' The query text and the provider's default connection string are handed to SQL.Q, and the
        ' Rows collection of what it returns is counted. A non-zero count opens the next check,
        ' and a zero count skips straight to End Sub. For example, a table holding three area 341
        ' rows of another reference gives a count of 3 here, so execution continues to the
        ' reference lookup below. An empty table gives 0, and nothing further happens.
        If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL).Rows.Count <> 0 Then

            ' Second guard, narrowed to rows that carry both the area code and reference 341346.
            ' Each statement in the batch below writes exactly these two values, CodigoArea '341'
            ' and CodigoReferencia '341346', so after a successful run this query finds those rows
            ' and later calls stop here. The test is on the presence of any row, not on which
            ' units exist. A table already holding one row for this reference, for example unit
            ' 0349 alone, causes all 41 inserts to be skipped, and none of the other 40 units are
            ' added.
            strSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') AND (CodigoReferencia = '341346') GROUP BY PK_Curso_UFCD_Profissional"

            ' Only an empty result lets the batch be built and run. Trace two calls on a table
            ' that has area 341 rows of some other reference. The first call sees 0 here, then
            ' builds and executes the 41 inserts. The second call sees 41 rows for reference
            ' 341346, so the condition is false and it returns without building any SQL. Because
            ' this check is nested inside the area check, this query is never run at all when the
            ' area has no rows.
            If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL).Rows.Count = 0 Then

                ' Doubles every single quote so the version string can sit inside the
                ' single-quoted SQL literals that the INSERT statements build around it. SQL
                ' Server reads two adjacent quotes inside a literal as one quote character. For
                ' example, a value of v5'b becomes v5''b in the text and is stored back as v5'b in
                ' CreatedBy and ModifiedBy. The escaping happens once, before the builder is
                ' filled, so all 82 places where the value is concatenated use the same escaped
                ' text. It sits inside this branch, so a skipped run never does it.
                VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

                ' Collects all 41 INSERT statements into one string, and nothing reaches the
                ' database while it is being filled. The statements are appended back to back with
                ' no separator and are passed together in a single ExecuteSQL call. Every row
                ' shares the same area, area name, referential name, level and component values.
                ' Rows differ only in unit code, unit title and CargaHorariaUnidade, which is '25'
                ' or '50' written as a quoted literal. CreatedOn and ModifiedOn both come from
                ' GETDATE() evaluated by the server. The comment above each Append repeats the
                ' unit code that statement inserts.
                Dim InsertValues As New StringBuilder

                '0349
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('0349', 'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '0487
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('0487', 'Serviço ao cliente', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '5436
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('5436', 'Liderança e motivação de equipas', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '5446
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('5446', 'Língua espanhola - relações laborais - iniciação', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7229
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7229', 'Gestão do stress do profissional', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7843
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7843', 'Técnicas de negociação e venda', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7844
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7844', 'Gestão de equipas', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7852
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7853
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7854
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '7855
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '8598
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '8599
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '8600
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '8606
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8606', 'Língua espanhola - atendimento no serviço pós-venda', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '8609
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8609', 'Língua espanhola - atendimento', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9203
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9203', 'Setor do comércio e serviços - conceitos e princípios gerais', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9204
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9204', 'Atividade do profissional de Técnico de Comunicação e Serviço Digital', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9205
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9205', 'Processo de comunicação', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9206
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9206', 'Comunicação escrita – serviço ao cliente', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9207
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9207', 'Qualidade e satisfação do cliente', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9208
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9208', 'Inteligência emocional', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9209
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9209', 'E-marketing – princípios gerais', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9210
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9210', 'Atendimento não presencial ao cliente', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9211
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9211', 'Fidelização e recuperação de clientes', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9212
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9212', 'Gestão de reclamações – venda não presencial', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9213
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9213', 'Neuromarketing', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9214
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9214', 'Marketing digital', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9215
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9215', 'Marketing 3.0', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9216
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9216', 'Meios de comunicação digital', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9217
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9217', 'Planos e campanhas de comunicação – venda não presencial', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9218
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9218', 'Campanhas de serviços ativos e serviços reativos', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9219
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9219', 'Social media', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9220
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9220', 'Gestão de conteúdos digitais', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9221
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9221', 'Gestão de mobile', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9222
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9222', 'Processo de venda não presencial', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9223
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9223', 'Documentação comercial – assistência ao cliente não presencial', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9224
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9224', 'Sistemas digitais e gestão documental', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9225
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9225', 'Língua inglesa – comunicação e serviço ao cliente não presencial', '50', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9226
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9226', 'Gestão de informação do cliente', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
                '9227
                InsertValues.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('9227', 'Língua espanhola – apresentação de produto/serviço', '25', '341346', '341', 'Comércio', 'Técnico/a de Comunicação e Serviço Digital', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

                ' This is the only write in the method. The assembled batch text is passed
                ' together with the default connection string, resolved from NomeProvider the same
                ' way as for the two lookups, and 6000 as the third argument. The guard on
                ' reference 341346 looks only at whether rows exist, so whatever this call leaves
                ' committed decides what the next call does. If any 341346 row is present
                ' afterwards, later calls skip the batch entirely. The method neither checks nor
                ' returns a result from this call, and there is no Try block, so any exception it
                ' raises propagates to the caller.
                Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, InsertValues.ToString, 6000)
            End If
        End If

    End Sub

#End Region


End Class
