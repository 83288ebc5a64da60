Imports GalmelioServices.BusinessLayer.UnidadesFormacao.CursosProfissionais
Imports GalmelioServices.BusinessLayer.UnidadesFormacao.CursosEFA
Imports SubSonic

''' <summary>
''' Holds a single upgrade step for area 815. It has no state, and the step is exposed as a Shared
''' method.
''' </summary>
Public Class AREA_UFCD_815_V1


    ''' <summary>
    ''' Adds the hairdressing course (reference 815368) to area 815, one row per training unit, with
    ''' fixed hours, levels and component. NomeProvider selects the SubSonic provider whose default
    ''' connection string is used for both the checks and the insert. VersaoAtualizacao is stamped
    ''' into CreatedBy and ModifiedBy of every inserted row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_815_V1(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        ' sqlExiste holds one query text at a time. The second check assigns a new string over the
        ' first rather than adding to it, so each call below sends exactly one SELECT and the two
        ' filters never run together by accident.
        Dim sqlExiste As String

        ' The step only extends an area that is already in the catalogue. If no row carries area
        ' code 815, the method returns before any SQL is built. A database without that area then
        ' gets no hairdressing units and no error. The area code in this filter must match the one
        ' written into every row below, or the rows would land in an area this guard never looks
        ' at.
        sqlExiste = "SELECT PK_Curso_UFCD_Profissional " & _
                               "FROM C_Cursos_UFCD_Profissional " & _
                               "WHERE (CodigoArea = '815') " & _
                               "GROUP BY PK_Curso_UFCD_Profissional"
        ' GROUP BY on the key with no aggregate gives one row per matching key. Only whether the
        ' count is above zero is used, so the grouping does not change which path is taken. Both
        ' checks and the final insert take the connection string from the same provider name, so
        ' they read and write the same database.
        If Not GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlExiste).Rows.Count > 0 Then
            ' Visual Basic gives Not a lower precedence than the comparison, so the test reads Not
            ' (Count > 0) and is true only for a count of zero. One or more rows for area 815 skip
            ' this Return and move on to the reference check.
            Return
        End If

        ' This guard keys the whole step on the reference code alone. One existing row with area
        ' 815 and reference 815368 makes the method return without inserting anything, which is
        ' what stops a second run from adding all 73 units again. The reference written into every
        ' VALUES list below must therefore stay equal to the one tested here. If the two drift
        ' apart, reruns either duplicate the catalogue or never insert it. The guard does not look
        ' at which units exist, so a table that already holds only some of these rows is left
        ' exactly as it is.
        sqlExiste = "SELECT PK_Curso_UFCD_Profissional " & _
                               "FROM C_Cursos_UFCD_Profissional " & _
                               "WHERE (CodigoArea = '815') AND (CodigoReferencia = '815368') " & _
                               "GROUP BY PK_Curso_UFCD_Profissional"
        ' Returning here means the course is treated as already present. The Sub gives the caller
        ' no result, so a skipped run and a completed run look the same from outside.
        If GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlExiste).Rows.Count > 0 Then
            ' This test has no Not, so the method stops on a count of one or more. For example, a
            ' database with area 815 rows but none for 815368 returns at least one row from the
            ' first check and zero here, so the batch runs. On the next run this check finds the
            ' new rows and returns. The version string plays no part in either check, so calling
            ' again with a different version adds nothing.
            Return
        End If

        ' Single quotes are doubled because the version text is pasted between quotes into
        ' CreatedBy and ModifiedBy of every row. An undoubled quote would end the literal early
        ' and break the batch. This runs once and before any concatenation, since escaping twice
        ' would turn one quote into four. The parameter is ByVal, so the caller's own string is
        ' not changed.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' All INSERTs are appended into one string with no space or semicolon between them. The
        ' batch relies on each statement ending with its closing parenthesis, so the next INSERT
        ' still starts as a separate statement. Anything appended here must end the same way or
        ' add its own separator. The batch holds 73 rows: 55 units of 25 hours and 18 of 50 hours,
        ' which sum to 2275 hours (55 × 25 = 1375, 18 × 50 = 900). The sum is a quick check that
        ' no row was lost or changed when editing the list.
        Dim strSQL As New System.Text.StringBuilder
        ' Each statement names 15 columns and supplies 15 values in the same order, so a value
        ' moved or dropped shifts every later column. Only the version text is escaped. Titles are
        ' raw SQL text, so a new title containing an apostrophe must have it doubled by hand. The
        ' unit code is quoted, which keeps a leading zero such as the one in 0349 as part of the
        ' literal. The literals have no N prefix, so they pass through the database's code page,
        ' and accented letters such as ç, ã and é must exist there to be stored as written.
        ' CreatedOn and ModifiedOn come from the database server clock, not from the application.
        ' Created and Modified carry the same time and version, so a new row starts out looking
        ' unmodified.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('0349', 'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the second of the 73 rows. With 0349 above it, the running total is 25 + 25 = 50
        ' hours. Every Append repeats the full column list, so each one is a complete INSERT and
        ' can be moved or deleted without editing its neighbours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('3564', 'Primeiros socorros', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The hour value is passed as the quoted text '25', the same way as every other literal in
        ' the list. Writing new rows in that quoted form keeps all fifteen values in one shape.
        ' Three rows and 75 hours so far.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('3772', 'Informática na ótica do utilizador - fundamentos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The insert names the table as [dbo].[C_Cursos_UFCD_Profissional], while both guard
        ' queries use the bare name. The guards can only see the rows this batch writes when that
        ' bare name resolves to the dbo schema for the connecting user. Four rows, 100 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('3776', 'Informática - folha de cálculo e base de dados', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sigla gets an empty string here and in every other row, not NULL. A filter on Sigla IS
        ' NULL will not return these rows, while Sigla = '' will. Five rows, 125 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('7266', 'Gestão e tratamento de reclamações', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This title contains an en dash and a slash followed by a space, and both are stored as
        ' written. An exact lookup by title must use the en dash rather than a hyphen and keep the
        ' space after the slash. Six rows, 150 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the first of the 18 units at 50 hours, taking the total from 150 to 200 after
        ' seven rows. Six of the 18 fall among the four-digit codes and twelve among the
        ' five-digit ones.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('7853', 'Ideias e oportunidades de negócio', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The four units 7852 to 7855 add up to 25 + 50 + 25 + 50 = 150 hours. Changing any one of
        ' their hour values moves the 2275-hour sum, which is the quickest sign that an edit went
        ' astray. Eight rows, 225 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('7854', 'Plano de negócio – criação de micronegócios', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This second 50-hour unit gives 275 hours after nine rows. Its title and the one above
        ' share their opening words, so a search on that shared prefix returns both rows.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 8598, 8599 and 8600 are three consecutive codes of 25 hours each, 75 hours together. Ten
        ' rows, 300 hours so far.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Area and Referencial receive the same fixed texts in all 73 rows. The guards test only
        ' CodigoArea and CodigoReferencia, so editing these descriptive texts does not make a
        ' rerun insert again on a database that already holds the course. Eleven rows, 325 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Only three values change from row to row: the code, the title and the hours. The other
        ' twelve are eight fixed literals, two GETDATE() calls and two copies of the version. A
        ' new unit is added by copying a row and changing just those three. Twelve rows, 350
        ' hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' GETDATE() is evaluated per statement, so the 73 rows can carry CreatedOn values that
        ' differ slightly from one another. To pick out the rows of one run, filter on CreatedBy,
        ' which holds the same version text in each of them, rather than on an exact time.
        ' Thirteen rows, 375 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9101', 'Legislação laboral e normas de qualidade', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fourteen rows give 400 hours: twelve at 25 hours (300) plus 7853 and 7855 at 50 hours
        ' (100).
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9104', 'Técnicas de atendimento e receção de clientes', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This third 50-hour unit brings the total to 450 hours after fifteen rows. The commas in
        ' its title sit inside the quoted literal and separate nothing. Values in the VALUES list
        ' are counted by their quote pairs, not by every comma in the text.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9139', 'Técnicas de gestão, marketing e vendas', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The units appear in ascending code order. A new unit added at its sorted place sits next
        ' to any unit with the same code, where a duplicate is easy to spot by eye. Sixteen rows,
        ' 475 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9148', 'Marketing pessoal e marketing digital', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventeen rows give 500 hours: 14 × 25 = 350 plus 3 × 50 = 150.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9761', 'Liderança, gestão e motivação de equipas', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The six units 9820 to 9825 alternate 25 and 50 hours: 25 + 50 + 25 + 50 + 25 + 50 = 225
        ' in all. This first one makes eighteen rows and 525 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9820', 'Planeamento e gestão do orçamento familiar', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This fourth 50-hour unit gives 575 hours after nineteen rows. In this group the odd
        ' codes carry 50 hours and the even codes 25, so a value that breaks that pattern also
        ' shifts the 2275 total.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9821', 'Produtos financeiros básicos', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Twenty rows give 600 hours: 16 × 25 = 400 plus 4 × 50 = 200.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9822', 'Poupança – conceitos básicos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This fifth 50-hour unit gives 650 hours after 21 rows. Only two hour values occur in the
        ' whole list, 25 and 50, so swapping one for the other moves the total by exactly 25. For
        ' example, a 25 typed as 50 would give 2300 instead of 2275.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9823', 'Crédito e endividamento', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 22 rows, 675 hours. Componente is 'Tecnológica' in every row, so summing
        ' CargaHorariaUnidade by component over these rows puts all 2275 hours under that one
        ' value.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9824', 'Funcionamento do sistema financeiro', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the last four-digit code and the sixth 50-hour unit. The four-digit part ends at
        ' 23 rows and 725 hours (17 × 25 = 425 plus 6 × 50 = 300). The five-digit part must add 50
        ' rows and 1550 hours (38 × 25 = 950 plus 12 × 50 = 600) to reach 73 rows and 2275 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('9825', 'Poupança e suas aplicações', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' From here the codes have five digits instead of four. Every row still uses the same
        ' fixed area, reference, level and component values as the ones above, so those values
        ' change together if the course data changes.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10065', 'Ética e deontologia nos cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' With 10065 and this row the count is 25 rows and 775 hours. The five-digit codes are not
        ' consecutive (10065, 10069, 10072), so a number missing between two codes is not by
        ' itself a lost row. Compare the row count with 73 instead.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10069', 'Cosmetologia capilar', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The escaped version value is pasted twice into this and every other statement. That
        ' makes 146 copies over 73 rows, all taken from the one string prepared before the builder
        ' starts. 26 rows, 800 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10072', 'Lavagem do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' NivelQNQ and NivelQEQ get texts that differ in the accent on the first word. A filter
        ' copied from one level column to the other needs its spelling changed to match, unless
        ' the comparison ignores accents. 27 rows, 825 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10078', 'Colorimetria capilar', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The space before the comma after ModifiedOn is outside any literal and is ignored by the
        ' SQL parser. The column list still names fifteen columns in the same order as the values.
        ' 28 rows, 850 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10081', 'Técnicas específicas de execução de madeixas e nuances', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the first of eleven language units: 10090 to 10099 plus 10123, each at 25 hours,
        ' 275 hours together. Their titles differ only in the language word, so a copy-and-edit
        ' slip here would leave two identical titles under different codes. 29 rows, 875 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10090', 'Língua francesa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This title uses an en dash where the neighbouring language titles use a hyphen. The
        ' characters are stored as written, so a search for the shared suffix must allow for both
        ' forms. 30 rows, 900 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10091', 'Língua italiana – cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This title has two spaces before the hyphen, and both are stored. An equality lookup
        ' that uses a single space will not match the row. 31 rows, 925 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10092', 'Língua alemã  - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 32 rows, 950 hours. Rows read back from the table have no guaranteed order without ORDER
        ' BY. The code order of this list is only the order of the statements, not an order the
        ' table keeps.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10093', 'Língua espanhola - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 33 rows, 975 hours. The version is escaped once before the builder, so a version text
        ' a'b reaches each row as the literal 'a''b' and is stored back as a'b.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10094', 'Língua holandesa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Thirty-four rows bring the total to exactly 1000 hours: 28 × 25 = 700 plus 6 × 50 = 300.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10095', 'Língua finlandesa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 35 rows, 1025 hours. The slash in the Referencial text 'Cabeleireiro/a' is plain text
        ' inside the literal and needs no escaping, unlike an apostrophe.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10096', 'Língua norueguesa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Thirty-six rows give 1050 hours: 30 × 25 = 750 plus 6 × 50 = 300. The 50-hour count
        ' stays at six from 9825 until 10101.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10097', 'Língua sueca - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 37 rows, 1075 hours. The insert does not list PK_Curso_UFCD_Profissional, the column the
        ' guards select, so its value for these rows is whatever the table supplies for an
        ' unlisted column.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10098', 'Língua chinesa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This ends the run 10090 to 10099. These ten language units make 250 hours, and with
        ' 10123 further down the language units reach 275. 38 rows, 1100 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10099', 'Língua russa - cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 39 rows, 1125 hours. Eleven of the twelve five-digit 50-hour units fall between 10101
        ' and 10117, and the twelfth is 10122.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10100', 'Diagnóstico capilar e aconselhamento - tricologia', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the first 50-hour unit among the five-digit codes and the seventh overall. 40
        ' rows, 1175 hours. Its title uses an en dash.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10101', 'Anatomia e fisiologia – cabelo e couro cabeludo', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 41 rows, 1200 hours. The 25-hour units make 55 × 25 = 1375 hours of the total, and this
        ' is the 34th of them.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10102', 'Química mineral aplicada à cosmética capilar', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The slash in this title is ordinary text inside the literal. SQL needs no escaping for
        ' it, only for an apostrophe. 42 rows, 1225 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10103', 'Química orgânica aplicada à coloração/descoloração do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This title also has commas inside its literal, and the fifteen-value count is
        ' unaffected. 43 rows, 1250 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10104', 'Organização, manutenção e gestão de espaços e equipamentos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 10105 and 10106 pair up at 25 + 50 = 75 hours. 44 rows, 1275 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10105', 'Secagem do cabelo – princípios', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This eighth 50-hour unit gives 1325 hours after 45 rows. This unit and the next two are
        ' all 50-hour units, 150 hours together.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10106', 'Secagem do cabelo – técnicas', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The hyphens in mise-en-plis and before it are plain text, and nothing in the batch
        ' splits on them. This ninth 50-hour unit gives 46 rows and 1375 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10107', 'Técnicas de ondulação não permanente - mise-en-plis', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This tenth 50-hour unit gives 47 rows and 1425 hours (37 × 25 = 925 plus 10 × 50 = 500).
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10108', 'Técnicas de ondulação permanente', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 48 rows, 1450 hours. This single 25-hour unit sits between two runs of 50-hour units.
        ' Moving it would not change the total, but it would break the ascending code order that
        ' makes duplicates visible.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10109', 'Técnicas de alisamento e desfrisagem', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 10110 and 10111 are both 50 hours, 100 together. 49 rows, 1500 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10110', 'Técnicas de coloração', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the fiftieth row. It brings 1550 hours, with twelve 50-hour units counted so far
        ' (38 × 25 = 950 plus 12 × 50 = 600).
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10111', 'Técnicas de descoloração', '50', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 51 rows, 1575 hours. Only this one 25-hour unit separates the 10110 and 10111 pair from
        ' the five 50-hour units 10113 to 10117.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                       "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                       "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                   "VALUES ('10112', 'Expressão gráfica e visagismo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                   "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                   "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' The indentation shifts by one space from here on, but that whitespace lies outside the
        ' string literals and leaves the SQL text unchanged. This is the first of five consecutive
        ' 50-hour units. 52 rows, 1625 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10113', 'Corte de cabelo – princípios', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the second of the five consecutive 50-hour units. 53 rows, 1675 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10114', 'Corte de cabelo – técnicas', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the third of the five consecutive 50-hour units. 54 rows, 1725 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10115', 'Técnicas de corte de cabelo feminino', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 55 rows, 1775 hours. 10113 to 10116 are four 50-hour units, 200 hours, and with 10117
        ' the run reaches 250.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10116', 'Técnicas de corte de cabelo masculino', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the last of the run of five 50-hour units (250 hours). 56 rows, 1825 hours, with
        ' seventeen of the eighteen 50-hour units now counted.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10117', 'Penteados – princípios e técnicas', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 57 rows, 1850 hours. 10118 to 10121 are four 25-hour units, 100 hours together.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10118', 'Tratamentos capilares', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 58 rows, 1875 hours. This title uses an en dash, while others among the five-digit codes
        ' use a hyphen, so stored titles contain both characters.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10119', 'Postiços – aplicação e manutenção', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 59 rows, 1900 hours. The builder only collects text, so an exception raised while these
        ' strings are built leaves the table as it was before the call.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10120', 'Extensões e alongamento do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 60 rows, 1925 hours. This is the last 25-hour unit before the final 50-hour unit.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10121', 'Cuidados específicos com a barba e o bigode', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the eighteenth and last 50-hour unit, giving 61 rows and 1975 hours. Every row
        ' after it is 25 hours, and the remaining twelve add 12 × 25 = 300 to reach 2275.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10122', 'Técnicas de design e corte de barba e bigode', '50', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the eleventh language unit, coded apart from 10090 to 10099. With those ten it
        ' makes 275 hours. 62 rows, 2000 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10123', 'Língua inglesa – cuidados do cabelo', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 63 rows, 2025 hours. 10124 to 10127 are four 25-hour units, 100 hours together.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10124', 'Técnicas de penteado em cabelo masculino', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 64 rows, 2050 hours. Like every row in this tail of the list, it adds exactly 25 hours.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10125', 'Penteados artísticos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 65 rows, 2075 hours. Ten of the twelve rows after the last 50-hour unit are still to
        ' come.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10126', 'Penteados de festa', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 66 rows, 2100 hours. This closes the group 10124 to 10127.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10127', 'Penteados de noiva', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 67 rows, 2125 hours. CreatedBy and ModifiedBy start out equal. A later update that sets
        ' only ModifiedBy leaves CreatedBy holding this run's version, so the rows of this step
        ' can still be picked out by it.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10128', 'Cortes tribais', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 68 rows, 2150 hours. Six rows remain, each at 25 hours, adding 150.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10129', 'Barbas e bigodes artísticos', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 69 rows, 2175 hours. The title is stored exactly as written, including its
        ' capitalisation.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10130', 'Botox capilar', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 70 rows, 2200 hours. Three more 25-hour rows complete the list.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10131', 'Penteados para cabelo afro', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 71 rows, 2225 hours. This title holds a plain hyphen-free phrase, so it needs none of
        ' the dash handling noted for other titles.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10132', 'Técnicas de alisamento com escova progressiva', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' 72 rows, 2250 hours. One Append follows, for 10134 at 25 hours, which makes 73 rows and
        ' 2275 hours before the batch is handed over.
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10133', 'Consultoria de imagem para cabeleireiros', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        strSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
                                      "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, " & _
                                      "NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) " & _
                  "VALUES ('10134', 'Criatividade e inovação na profissão de cabeleireiro/a', '25', '815368', '815', 'Cuidados de Beleza', " & _
                  "'Cabeleireiro/a', 'Nível 4', 'Nivel 4', " & _
                  "'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the only write in the method. Every earlier exit leaves the table untouched, and
        ' when it is reached all 73 rows are handed over in a single call. Each CodigoUFCD appears
        ' once in the list. Nothing in the batch checks per unit, so a duplicated code here would
        ' insert two rows.
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL.ToString, 6000)
    End Sub

End Class
