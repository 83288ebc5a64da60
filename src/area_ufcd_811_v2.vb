Imports SubSonic
Imports GalmelioMais.Core
Imports System
Imports System.Linq
Imports System.Web
Imports System.Text

''' <summary>
''' Holds only the one shared routine and no state, so it is never instantiated.
''' </summary>
Public Class AREA_UFCD_811_V2

    ''' <summary>
    ''' Adds the units of course reference 811183 to C_Cursos_UFCD_Profissional when area 811 is
    ''' already present and the units are not. NomeProvider picks the SubSonic provider whose
    ''' default connection string serves both checks and the insert. VersaoAtualizacao is written as
    ''' the creator and modifier of every new row. A second run adds nothing, because the check on
    ''' unit 1122 stops it.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_811_V2(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        ' StringSQL holds one query at a time. The area check is built first, then the unit check
        ' overwrites it, so each text is assigned just before the call that runs it. Neither query
        ' splices in any outside value, which is why no quote doubling is applied to them, unlike
        ' the version text further down.
        Dim StringSQL As String
        ' Grouping by the primary key yields one row per record. It does not change whether the
        ' count is zero, and that is the only thing tested.
        StringSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') GROUP BY PK_Curso_UFCD_Profissional"
        ' With no row in area 811, the routine returns without writing anything. It can be run
        ' again later, once the area exists, and will then insert the units.
        If GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StringSQL).Rows.Count = 0 Then
            ' Leaving here happens before VersaoAtualizacao is escaped and before the builder is
            ' created, so this path runs the one SELECT and nothing more. When no row has
            ' CodigoArea '811', the count tested above is 0 and the routine ends at this point.
            Exit Sub
        End If

        ' Only one row, unit 1122 under reference 811183 in area 811, stands for the whole batch.
        ' If that row is present, nothing below runs, and the other 74 units are never checked one
        ' by one. The insert for 1122 must therefore stay in the batch with exactly these three
        ' codes. Otherwise every later run would find no match and insert all the rows again.
        StringSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') AND (CodigoUFCD = '1122') AND (CodigoReferencia = '811183')  GROUP BY PK_Curso_UFCD_Profissional"
        ' Any count above zero ends the routine before the batch is built, including more than one
        ' copy of the row checked for.
        If GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StringSQL).Rows.Count <> 0 Then
            ' This return also skips the quote doubling and the builder, so on a repeated run
            ' nothing in the parameter or the table changes. The only work done is the two SELECT
            ' queries.
            Exit Sub
        End If

        ' Quotes are doubled because the version text is pasted inside '...' literals in every
        ' statement. For example, a value of 2'1 becomes 2''1 in the SQL and is stored as 2'1.
        ' This must run before the builder below reads the variable. The parameter is ByVal, so
        ' the caller's string is left as it was.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' The statements are appended with no separator between them. T-SQL accepts this because
        ' each one begins with INSERT right after the closing parenthesis of the one before. Any
        ' statement added here must also begin with a keyword, or be preceded by a space or
        ' semicolon, so that it cannot run into the end of the previous one.
        Dim TSQL As StringBuilder
        ' The builder starts empty, and Append only adds to its end. The statements therefore run
        ' in the order they are appended here, with unit codes ascending from 1122 to 8731.
        ' Nothing reaches the database until the single ExecuteSQL call at the end, so every
        ' Append before it only grows the string in memory.
        TSQL = New StringBuilder()
        ' Each statement lists 16 columns and 16 values in the same order, so adding or moving a
        ' column means changing both lists in all 75 statements. The codes '811183' and '811'
        ' repeat the ones the two checks above search for, and a change here needs the same change
        ' in those queries. CreatedOn and ModifiedOn come from the database server's clock through
        ' GETDATE(), not from the application. CreatedBy and ModifiedBy both carry the escaped
        ' version text.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('1122', 'Noções e normas da qualidade', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' From one statement to the next, only CodigoUFCD, UFCD and CargaHorariaUnidade change.
        ' The other thirteen values are the same in all 75 rows. The parentheses in this title sit
        ' inside the quoted literal, so they do not close the VALUES list early.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('3297', 'Sistema HACCP (Hazard Analysis and Critical Control Points)', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' No title in the batch contains an apostrophe, which is why the titles are written as
        ' plain literals. A new title that has one must have it doubled, as the version text is,
        ' or its literal ends early and the whole concatenated batch no longer parses.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4421', 'Marketing na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the fourth row, and the first four units each carry '25', so the
        ' CargaHorariaUnidade values so far add to 100. The number is written as quoted text, and
        ' any conversion to the column's type is left to the database.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4662', 'Preparação e confeção de sopas', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Units 4663 and 4664 open the cozinha/pastelaria language series, which continues at
        ' 8299.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4663', 'Língua francesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' English for cozinha/pastelaria takes the code right after French 4663. The rest of that
        ' series starts only at 8299, so its units are spread over separate code ranges rather
        ' than one block.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4664', 'Língua inglesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the first row with CargaHorariaUnidade '50'. Of the 75 rows, 20 carry '50' and
        ' 55 carry '25', so the batch adds 20 × 50 + 55 × 25 = 2375 across all inserts.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4665', 'Alimentação racional, nutrição e dietética', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Code 4666 does not appear between 4665 and 4667, so the codes are not a numeric range.
        ' Each one has to be listed here rather than generated.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4667', 'Preparação e confeção de molhos e fundos de cozinha', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The running CargaHorariaUnidade total after this ninth row is 275: 100 for the first
        ' four units, plus 25 each for 4663, 4664 and 4667, plus 50 for 4665 and 50 here.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4668', 'Preparação e confeção de acepipes e entradas', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Codes 4669 to 4672 are not in the batch. After 4673, the tenth row, the running total
        ' reaches 325.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4673', 'Preparação e confeção de cozinha tradicional portuguesa', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This closes the 46xx codes as the eleventh row, with a total of 375. Within this batch,
        ' no unit lies between 4674 and the next code, 7731.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('4674', 'Cozinhas do mundo', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This starts the 77xx and 78xx codes, which run up to 7855 before the jump to 8211.
        ' Twelve rows and a total of 400 are reached here.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7731', 'Higiene e segurança alimentar na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Apart from code, title and CargaHorariaUnidade, this row matches all the others exactly,
        ' down to the empty Sigla literal and the 0 written to RegistoManual.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7844', 'Gestão de equipas', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the first of four consecutive codes, 7852 to 7855. Their values 25, 50, 25 and
        ' 50 add to 150. The space after the slash in this title is stored as written, because it
        ' sits inside the literal.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' As the fifteenth row, this brings the total to 500. Its '50' is quoted just like the
        ' '25' values, so the two kinds of row differ only in that text, not in how the statement
        ' is built.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7853', 'Ideias e oportunidades de negócio', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This title uses an en dash rather than a plain hyphen, as 7852 and 7855 do. Any search
        ' on UFCD must use the same character to match it.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7854', 'Plano de negócio – criação de micronegócios', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the four-code group: 7852 to 7855 give 25 + 50 + 25 + 50 = 150, and the 17
        ' rows so far add to 575.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This opens the 82xx to 83xx codes, which hold 52 of the 75 rows. Its title begins like
        ' the title of 7731, so units must be told apart by CodigoUFCD, not by the start of their
        ' titles.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8211', 'Higiene e segurança no trabalho na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The running total is 650 over 19 rows. The checks above look only for unit 1122, so the
        ' gaps between codes such as 8239, 8260 and 8283 have no effect on whether the batch runs.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8239', 'Matérias-primas alimentares', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The commas in this title are inside the quotes and are not value separators, so the
        ' VALUES list still holds exactly 16 entries, matching the 16 columns.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8260', 'Comunicação, vendas e reclamações na restauração', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' From 8283 to 8331 the codes run without a gap, 49 codes in a row, appended in ascending
        ' order. The total after this 21st row is 725.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8283', 'Organização da cozinha', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This title and the next one both begin with 'Preparação e confeção de massas base', so a
        ' prefix match on UFCD would return both units.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8284', 'Preparação e confeção de massas base de cozinha', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is one of ten '50' rows in the gap-free stretch from 8283 to 8298: 8285, 8286,
        ' 8288, 8290 to 8295, and 8297.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8285', 'Preparação e confeção de massas base, recheios, cremes e molhos de pastelaria', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The total reaches 850 over 24 rows. Area stays the fixed text 'Hotelaria e Restauração'
        ' in every row, whatever the title says.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8286', 'Controlo de custos na restauração', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The commas in this title are data inside the literal. The total is 875 after 25 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8287', 'Capitações, fichas técnicas, cartas e ementas', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The en dash and the hyphens in mise-en-place are ordinary characters inside the literal
        ' and need no escaping. Only a single quote would.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8288', 'Serviço de restaurante/bar – mise-en-place e técnicas de serviço', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This title shares 'mise-en-place' with 8288 but belongs to a separate unit code. The
        ' total is 950 after 27 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8289', 'Cozinha/pastelaria – planeamento da produção e mise-en-place', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This starts a run of six '50' rows, 8290 to 8295, which adds 300. After this row the
        ' batch holds 28 rows and a total of 1000.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8290', 'Cozinha/pastelaria – aprovisionamento', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the second of the six '50' rows, bringing the running total to 1050 at row 29.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8291', 'Preparação e confeção de peixes e mariscos', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The commas in this title stay inside the quotes. The total is 1100 after 30 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8292', 'Preparação e confeção de carnes, aves e caça', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the fourth of the six '50' rows in 8290 to 8295, bringing the total to 1150.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8293', 'Preparação e confeção de doçaria tradicional portuguesa', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the fifth of the six '50' rows, and the total reaches 1200 after 32 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8294', 'Preparação e confeção de pastelaria de sobremesa', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the run of six '50' rows. 8290 to 8295 contribute 6 × 50 = 300, and the total
        ' now stands at 1250.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8295', 'Preparação e confeção de pastelaria internacional', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This title capitalises 'Pastelaria' after the slash, while other titles write
        ' 'cozinha/pastelaria'. Under a case-sensitive collation, a search would need to allow for
        ' both forms.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8296', 'Cozinha/Pastelaria – serviços especiais', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the last '50' row in the 8283 to 8298 stretch. The total is 1325 after 35 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8297', 'Preparações e confeções básicas de cozinha', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' After this 36th row the total is 1350. The next 28 rows are the language units 8299 to
        ' 8326, each at '25', which add 28 × 25 = 700.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8298', 'Cozinha criativa', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Together with 4663 and 4664, units 8299 to 8306 give the cozinha/pastelaria series ten
        ' languages. Units 8307 to 8316 and 8317 to 8326 cover the same ten languages for the
        ' other two series.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8299', 'Língua italiana – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the second of the eight cozinha/pastelaria language units in 8299 to 8306. In
        ' their titles, only the language word changes.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8300', 'Língua alemã – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the third of the eight. Every one of them uses '25', so 8299 to 8306 add 8 × 25
        ' = 200.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8301', 'Língua espanhola – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The language order in this run is Italian, German, Spanish, Dutch, Finnish, Norwegian,
        ' Swedish, Chinese. It repeats in the other two series, each time after their English and
        ' French units.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8302', 'Língua holandesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Finnish, fifth in the run. Its counterparts in the other two series are 8313 and
        ' 8323, each ten codes further on.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8303', 'Língua finlandesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Norwegian. The same language sits at 8314 and 8324, so a unit in one series plus
        ' 10 gives the same language in the next series.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8304', 'Língua norueguesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Swedish, at row 43 with a total of 1525. Its counterparts are 8315 and 8325.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8305', 'Língua sueca – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the gap-free cozinha/pastelaria language run. The total is 1550 after 44 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8306', 'Língua chinesa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The turismo series puts English first and French second. This reverses the order of 4663
        ' (French) and 4664 (English) in the cozinha/pastelaria series.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8307', 'Língua inglesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' All ten units from 8307 to 8316 share the title ending 'turismo e hotelaria na região'.
        ' That ending, not the code range, is what the titles have in common.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8308', 'Língua francesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Italian for turismo. Its counterparts are 8299 and 8319.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8309', 'Língua italiana – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is German, fourth of ten. The 8307 to 8316 run adds 10 × 25 = 250 in all.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8310', 'Língua alemã – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Spanish, at row 49, with the running total at 1675.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8311', 'Língua espanhola – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Dutch, at row 50 of 75, with the total at 1700.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8312', 'Língua holandesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Finnish for turismo. Its counterparts are 8303 and 8323.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8313', 'Língua finlandesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Norwegian, at row 52, with the total at 1750.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8314', 'Língua norueguesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Swedish, at row 53, with the total at 1775.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8315', 'Língua sueca – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the turismo run at row 54, with the total at 1800. Russian for this series
        ' comes only later, at 8730.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8316', 'Língua chinesa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This starts the restauração series, again with English first. The title ending 'o
        ' profissional na restauração' is shared by every unit from 8317 to 8326.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8317', 'Língua inglesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is French. Its counterparts are 8308 in turismo and 4663 in cozinha/pastelaria.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8318', 'Língua francesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Italian, third of ten, with the total at 1875 after 57 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8319', 'Língua italiana – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is German, at row 58, with the total at 1900.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8320', 'Língua alemã – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Spanish, at row 59, with the total at 1925.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8321', 'Língua espanhola – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Dutch. Its counterparts are 8302 and 8312.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8322', 'Língua holandesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Finnish, at row 61, with the total at 1975.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8323', 'Língua finlandesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Norwegian, at row 62. The running total reaches 2000 here.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8324', 'Língua norueguesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is Swedish, at row 63, with the total at 2025. Its counterparts are 8305 and 8315.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8325', 'Língua sueca – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the 28 language rows that run from 8299 to 8326, and they added 700 as
        ' expected. The total is 2050 after 64 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8326', 'Língua chinesa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This row returns to '50' after 28 rows at '25', bringing the total to 2100 at row 65.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8327', 'Confeção e decoração de bolos artísticos', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is row 66, with the total at 2125.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8328', 'Peças artísticas e decoração alimentar', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This title uses a plain hyphen where most titles use an en dash. A search on UFCD text
        ' must match each character exactly.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8329', 'Restauração - informação turística', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the last '50' row in the batch. Every later row uses '25', and the total here is
        ' 2200.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8330', 'Aplicações informáticas na restauração', '50', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the gap-free run from 8283 to 8331. The total is 2225 after 69 rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8331', 'Gastronomia e cultura', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' The codes jump from 8331 to 8598 here. This starts three units whose titles all end with
        ' 'técnicas de procura de emprego'.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the second of the three, at row 71, with the total at 2275.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This ends the group 8598 to 8600, which adds 3 × 25 = 75. The total is 2300 after 72
        ' rows.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Units 8729, 8730 and 8731 add Russian to each of the three language series, one unit per
        ' series, so each series ends with eleven languages.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8729', 'Língua russa – cozinha/pastelaria', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' Russian for the turismo series is appended right after its cozinha/pastelaria
        ' counterpart 8729. This is row 74, with the total at 2350.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8730', 'Língua russa – turismo e hotelaria na região', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' This is the last append, so the batch ends at this statement's closing parenthesis with
        ' no trailing separator. The batch now holds 75 rows with a total of 2375.
        TSQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) VALUES ('8731', 'Língua russa – o profissional na restauração', '25', '811183', '811', 'Hotelaria e Restauração', 'Técnico/a de Cozinha/Pastelaria', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "', 0)")

        ' All 75 INSERT statements reach the database in this single call. The call uses the same
        ' provider's connection string as the two checks above.
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, TSQL.ToString(), 6000)

    End Sub

End Class
